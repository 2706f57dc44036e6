#!/usr/bin/env bash
# Builds the toolbar, its stand-ins and its tests, starts the service stand-in with http_proxy
# pointed at it, then runs the tests under Mono and Xvfb.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build IxreTra.slnx -nologo -v q
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net462/xunit.console.exe"
export MONO_IOMAP=all HOME="$(mktemp -d)"
port=$((20000 + RANDOM % 20000))
mono stubs/Service/bin/Debug/net48/Service.exe "$port" "$HOME/users.xml" &
trap 'kill $!' EXIT
sleep 1
export http_proxy=http://127.0.0.1:$port
xvfb-run -a -s "-screen 0 1024x768x24" mono "$runner" tests/IxreTra.Tests/bin/Debug/net48/IxreTra.Tests.dll "$@"
