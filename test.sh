#!/bin/bash
# Test command: installs what is missing (Debian's mono-complete, xvfb and xauth), builds, and
# runs the tests under Mono, inside Xvfb when there is no display.
set -e -o pipefail
cd "$(dirname "$0")"
if ! command -v mono >/dev/null || ! command -v xvfb-run >/dev/null || ! command -v xauth >/dev/null; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq mono-complete xvfb xauth >/dev/null
fi
[ -n "$DISPLAY" ] || exec xvfb-run -a -s "-screen 0 1280x1024x24" "$0" "$@"
dotnet build tests/bgmm3.Tests -nologo -v q
out=$(mktemp)
trap 'rm -f "$out"' EXIT
status=0
export ALSA_CONFIG_PATH="$PWD/stubs/asound.conf"
MONO_IOMAP=all dotnet test tests/bgmm3.Tests --no-build -nologo 2>&1 | tee "$out" || status=$?
sed -n 's/.*Failed: *\([0-9]*\), Passed: *\([0-9]*\),.*/\2 passed, \1 failed/p' "$out"
exit $status
