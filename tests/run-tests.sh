#!/usr/bin/env bash
# Builds the program and its tests, then runs the tests under Mono and Xvfb in a home of their own.
set -eu
cd "$(dirname "$0")/.."
dotnet build tests/Tests.vbproj -nologo -v q -clp:ErrorsOnly
runner=$(find "${NUGET_PACKAGES:-$HOME/.nuget/packages}/nunit.consolerunner/3.16.3" -name nunit3-console.exe | head -n 1)
export HOME=$(mktemp -d) MONO_IOMAP=all
cd tests/bin/Debug/net48
xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" Tests.dll --noresult --inprocess "$@"
