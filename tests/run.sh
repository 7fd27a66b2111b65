#!/usr/bin/env bash
# Builds both programs and the tests, then runs the tests under Mono on an X display.
set -u
top=$(cd "$(dirname "$0")/.." && pwd)
cd "$top"
dotnet build 001_cytology2s/src/cytology2s.vbproj -nologo -v q || exit 1
dotnet build 002_vck/src/vck.vbproj -nologo -v q || exit 1
dotnet build stubs/versionserver/versionserver.vbproj -nologo -v q || exit 1
dotnet build tests/cytology2s.Tests/cytology2s.Tests.vbproj -nologo -v q || exit 1
if [ -z "${DISPLAY:-}" ]; then
  export DISPLAY=:97
  Xvfb :97 -screen 0 1280x1024x24 >/dev/null 2>&1 &
  xvfb=$!
  sleep 1
  openbox >/dev/null 2>&1 &
  sleep 1
fi
home=$(mktemp -d)
runner=$(ls -d ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48)
out=$(mktemp)
HOME=$home MONO_IOMAP=all PATH="$top/stubs:$PATH" \
  mono "$runner/xunit.console.exe" tests/cytology2s.Tests/bin/Debug/net48/cytology2s.Tests.dll -noshadow -noappdomain "$@" | tee "$out"
rc=${PIPESTATUS[0]}
total=$(grep -o 'Total: [0-9]*' "$out" | tail -1 | grep -o '[0-9]*')
failed=$(grep -o 'Failed: [0-9]*' "$out" | tail -1 | grep -o '[0-9]*')
echo "$(( ${total:-0} - ${failed:-0} )) passed, ${failed:-0} failed"
[ -n "${xvfb:-}" ] && kill "$xvfb" 2>/dev/null
rm -rf "$home" "$out"
exit $rc
