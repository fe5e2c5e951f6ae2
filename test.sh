#!/usr/bin/env bash
# Builds the program, its stand-ins, the updater and both test projects, then runs every test under Mono and Xvfb.
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
XUNIT=~/.nuget/packages/xunit.runner.console/2.4.1/tools/net472/xunit.console.exe
dotnet build 001_jalroVo/tests/jalroVo.Tests.vbproj -v q -nologo
dotnet build 002_GalledexNativeUpdater/tests/Galledex.NativeUpdater.Tests.csproj -v q -nologo
# One X server for all runs (no reset between clients, waited for until it answers); one runner a test class: the forms'
# default instances and the till's globals live as long as the process.
X=$(mktemp); Xvfb -displayfd 5 -screen 0 1280x1024x24 -nolisten tcp -noreset 5>"$X" & trap "kill $! 2>/dev/null" EXIT
for i in $(seq 100); do [ -s "$X" ] && break; sleep 0.2; done
export DISPLAY=:$(cat "$X")
for c in $(sed -n 's/^Public Class \(\w*Tests\)\r*$/\1/p' 001_jalroVo/tests/*.vb); do
  mono $XUNIT 001_jalroVo/tests/bin/Debug/net48/jalroVo.Tests.dll -noshadow -noappdomain -parallel none -class jalroVo.Tests.$c
done
mono $XUNIT 002_GalledexNativeUpdater/tests/bin/Debug/net48/Galledex.NativeUpdater.Tests.dll -noshadow -noappdomain -parallel none
