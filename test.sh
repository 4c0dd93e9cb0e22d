#!/bin/bash
# Builds the program and its tests, then runs the tests under Mono (needs a display: DISPLAY or Xvfb).
set -e
cd "$(dirname "$0")"
dotnet build -nologo -v q tests/Principale.Tests.vbproj
export MONO_IOMAP=all LANG=it_IT.UTF-8
out=tests/bin/Debug
# The runner is copied beside the tests so that the program's Application.StartupPath is that folder.
cp ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/* "$out"/
# Each run starts with no database beside the program, as a new install does.
rm -f "$out"/Database.mdb "$out"/Database.mdb-journal
mono "$out"/xunit.console.exe "$out"/Principale.Tests.dll -parallel none -noshadow
