#!/usr/bin/env bash
# Builds the program, its stand-ins, the updater and both test projects, then runs every test under Mono and Xvfb.
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
XUNIT=~/.nuget/packages/xunit.runner.console/2.4.1/tools/net472/xunit.console.exe
dotnet build 001_jalroVo/tests/jalroVo.Tests.vbproj -v q -nologo
dotnet build 002_GalledexNativeUpdater/tests/Galledex.NativeUpdater.Tests.csproj -v q -nologo
# One runner a test class, each under an X server of its own (it picks a free display, never resets, and is waited
# for until it answers): the forms' default instances and the till's globals live as long as the process.
run() {
  local x rc=0; x=$(mktemp)
  Xvfb -displayfd 5 -screen 0 1280x1024x24 -nolisten tcp -noreset 5>"$x" & local xpid=$!
  for i in $(seq 100); do [ -s "$x" ] && break; sleep 0.2; done
  DISPLAY=:$(cat "$x") mono $XUNIT "$@" -noshadow -noappdomain -parallel none || rc=$?
  kill $xpid; wait $xpid 2>/dev/null || true; rm -f "$x"; return $rc
}
for c in $(sed -n 's/^Public Class \(\w*Tests\)\r*$/\1/p' 001_jalroVo/tests/*.vb); do
  run 001_jalroVo/tests/bin/Debug/net48/jalroVo.Tests.dll -class jalroVo.Tests.$c
done
run 002_GalledexNativeUpdater/tests/bin/Debug/net48/Galledex.NativeUpdater.Tests.dll
