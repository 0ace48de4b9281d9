#!/usr/bin/env bash
# Builds the program and its tests, loads the databases and runs the tests under a virtual display.
set -e
cd "$(dirname "$0")/.."
bash stubs/central/start-db.sh
dotnet build tests/tests.vbproj -v q -nologo -clp:ErrorsOnly
export MONO_IOMAP=all
xvfb-run -a mono "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" tests/bin/Debug/net48/tests.dll -parallel none -noshadow
