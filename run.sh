#!/usr/bin/env bash
# ./run.sh test   builds everything and runs all tests under xvfb-run, with openbox as the window
#                 manager so that a window can be minimized
# ./run.sh start  builds and starts SystemScanner
# Both start the definitions server stand-in on a free loopback port and reach it through
# http_proxy, which is set only after the build, and stop it when they end.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build stubs/DefinitionsServer -nologo -v q
dotnet build tests/SystemScanner.Tests -nologo -v q

port=$((20000 + RANDOM % 20000))
while (exec 3<>/dev/tcp/127.0.0.1/$port) 2>/dev/null; do port=$((port + 1)); done
mono stubs/DefinitionsServer/bin/Debug/net48/DefinitionsServer.exe $port stubs/DefinitionsServer/files &
server=$!
trap 'kill $server' EXIT
until (exec 3<>/dev/tcp/127.0.0.1/$port) 2>/dev/null; do sleep 0.2; done

export http_proxy=http://127.0.0.1:$port PATH="$PWD/stubs:$PATH"
case "${1:-}" in
  test) xvfb-run -a sh -c 'openbox & sleep 1; dotnet test tests/SystemScanner.Tests --no-build' ;;
  start) cp stubs/updater.exe src/bin/Debug/net48/ && cd src/bin/Debug/net48 && mono SystemScanner.exe ;;
  *) echo "usage: ./run.sh test|start" >&2; exit 2 ;;
esac
