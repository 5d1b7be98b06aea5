Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Base of every test: a drive folder of its own, laid out by the installer stand-in (start.sh
''' --install-only) and made the current directory, as the start command does; a timer that
''' answers the program's message boxes (recording their captions and texts) and fills its file
''' dialogs with FilePath.
''' </summary>
Public MustInherit Class Drive
    Implements IDisposable

    Protected ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "bgmm3-" & Guid.NewGuid().ToString("N"))
    Protected ReadOnly Messages As New List(Of String)
    Protected FilePath As String
    Private ReadOnly answerer As New Timer With {.Interval = 50}
    Private ReadOnly oldDirectory As String = Environment.CurrentDirectory
    Private ReadOnly forms As New List(Of Form1)

    Protected Sub New()
        Dim top As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(top, "start.sh"))
            top = Path.GetDirectoryName(top.TrimEnd("/"c))
        Loop
        Dim install As New ProcessStartInfo("sh", """" & Path.Combine(top, "start.sh") & """ --install-only")
        install.UseShellExecute = False
        install.EnvironmentVariables("BGMM_DRIVE") = Root
        Process.Start(install).WaitForExit()
        Environment.CurrentDirectory = Root
        ' A file dialog whose last folder (an earlier test's drive) is gone falls back to the
        ' Desktop folder, and refuses every name while that folder is missing.
        Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
        AddHandler answerer.Tick, AddressOf Answer
        answerer.Start()
    End Sub

    Protected Function DataFile(ByVal name As String) As String
        Return Path.Combine(Root, "C:", "dravitix", "bgmm", name)
    End Function

    Protected Function ProgramFile(ByVal name As String) As String
        Return Path.Combine(Root, "C:", "Program Files", "VID_0505200", name)
    End Function

    ''' <summary>Starts Form1 as the program does: shown, so its Load runs the trial check.</summary>
    Protected Function Start() As Form1
        Dim form As New Form1
        forms.Add(form)
        form.Show()
        Return form
    End Function

    ''' <summary>True when the control shows the colour of the named placeholder image.</summary>
    Protected Function Shows(ByVal item As Control, ByVal image As String) As Boolean
        Using expected As New Bitmap(DataFile(image))
            Return CType(item.BackgroundImage, Bitmap).GetPixel(1, 1) = expected.GetPixel(1, 1)
        End Using
    End Function

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        Dim open As List(Of Form) = Application.OpenForms.Cast(Of Form)().ToList()
        ' A message box goes first: one can stand over a file dialog and hold it up.
        Dim box As Form = open.FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
        If box IsNot Nothing Then
            Dim text As FieldInfo = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            Messages.Add(box.Text & ": " & CStr(text.GetValue(box)))
            box.Close()
            Return
        End If
        For Each dialog As Form In open.Where(Function(f) f.GetType().Name = "DialogForm" AndAlso f.Visible)
            Dim found As New List(Of Control)
            Collect(dialog, found)
            found.OfType(Of ComboBox)().ElementAt(1).Text = FilePath
            Dim ok As Button = found.OfType(Of Button)().First(Function(b) b.Text = "Save" OrElse b.Text = "Open")
            dialog.BeginInvoke(New MethodInvoker(AddressOf ok.PerformClick))
        Next
    End Sub

    Private Shared Sub Collect(ByVal parent As Control, ByVal found As List(Of Control))
        For Each child As Control In parent.Controls
            found.Add(child)
            Collect(child, found)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        answerer.Stop()
        For Each form As Form1 In forms
            form.Dispose()
        Next
        Environment.CurrentDirectory = oldDirectory
        Directory.Delete(Root, True)
    End Sub
End Class
