#!/bin/sh
# Start command, and the installer's stand-in: it lays out a drive folder holding C:/dravitix/bgmm
# (the install data), C:/Program Files/VID_0505200 and a link c: to C:, writes the two trial files
# as a fresh install has them (10 uses left) only where they are absent, builds the program and
# starts it there with MONO_IOMAP=all. BGMM_DRIVE names the drive folder (default: drive/ beside
# this file); --install-only lays the folder out and stops.
set -e
top=$(cd "$(dirname "$0")" && pwd)
drive=${BGMM_DRIVE:-$top/drive}
data="$drive/C:/dravitix/bgmm"
prog="$drive/C:/Program Files/VID_0505200"
mkdir -p "$data" "$prog"
cp "$top"/src/install/* "$data/"
[ -e "$drive/c:" ] || ln -s C: "$drive/c:"
for trialfile in "$data/bdrvvid.dsh" "$prog/bdrvvid.dsh"; do
    [ -e "$trialfile" ] || printf '\377\377\377\377\377\012\016\026\022' > "$trialfile"
done
[ "$1" = --install-only ] && exit 0
dotnet build "$top/src/bgmm3.vbproj" -c Release -nologo -v q
cd "$drive"
[ -e /dev/snd ] || export ALSA_CONFIG_PATH="$top/stubs/asound.conf"
MONO_IOMAP=all exec mono "$top/src/bin/Release/net48/bgmm3.exe"
