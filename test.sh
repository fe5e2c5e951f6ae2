#!/usr/bin/env bash
# Builds the program, its stand-ins, the updater and both test projects, then runs every test under Mono and Xvfb.
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
XUNIT=~/.nuget/packages/xunit.runner.console/2.4.1/tools/net472/xunit.console.exe
dotnet build 001_jalroVo/tests/jalroVo.Tests.vbproj -v q -nologo
dotnet build 002_GalledexNativeUpdater/tests/Galledex.NativeUpdater.Tests.csproj -v q -nologo
xvfb-run -a mono $XUNIT 001_jalroVo/tests/bin/Debug/net48/jalroVo.Tests.dll -noshadow -noappdomain -parallel none
xvfb-run -a mono $XUNIT 002_GalledexNativeUpdater/tests/bin/Debug/net48/Galledex.NativeUpdater.Tests.dll -noshadow -noappdomain -parallel none
