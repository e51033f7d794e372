#!/usr/bin/env bash
# Builds the program and its tests, then runs the tests under Mono (in a virtual X display, since tests make forms).
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build tests/Tests.vbproj -nologo -v q
runner="$(dotnet nuget locals global-packages -l | sed 's/^[^:]*: //')xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
export MONO_IOMAP=all
xvfb-run -a mono "$runner" tests/bin/Debug/net48/Tests.dll -noshadow -parallel none "$@"
