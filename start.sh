#!/usr/bin/env bash
# Starts the program: the service stand-in in the background, http_proxy pointed at it, and the
# stand-in browser with the toolbar on the example pages. Builds first when needed.
set -euo pipefail
cd "$(dirname "$0")"
[ -f stubs/Browser/bin/Debug/net48/Browser.exe ] || dotnet build IxreTra.slnx -nologo -v q
port=${IXRETRA_PORT:-18080}
mono stubs/Service/bin/Debug/net48/Service.exe "$port" "${IXRETRA_USERS:-$HOME/.ixretra-users.xml}" &
trap 'kill $!' EXIT
sleep 1
export http_proxy=http://127.0.0.1:$port MONO_IOMAP=all
mono stubs/Browser/bin/Debug/net48/Browser.exe examples/pages "${1:-http://www.shop.example/login.html}"
