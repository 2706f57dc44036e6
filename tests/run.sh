#!/usr/bin/env bash
# Builds the toolbar, its stand-ins and its tests, then runs the tests under Mono and Xvfb.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build IxreTra.slnx -nologo -v q
HOME0=$HOME; export MONO_IOMAP=all HOME="$(mktemp -d)"
runner="${NUGET_PACKAGES:-$HOME0/.nuget/packages}/xunit.runner.console/2.9.3/tools/net462/xunit.console.exe"
xvfb-run -a -s "-screen 0 1024x768x24" mono "$runner" tests/IxreTra.Tests/bin/Debug/net48/IxreTra.Tests.dll "$@"
