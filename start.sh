#!/bin/sh
# Builds and starts The Archivist under Mono, with the stand-ins of stubs/ in place: the tool wrappers
# on PATH, and the web stand-in on WEB_STANDIN_PORT (default 8765), reached through http_proxy.
here=$(cd "$(dirname "$0")" && pwd)
port=${WEB_STANDIN_PORT:-8765}
dotnet build "$here/src/avcoverartist.vbproj" -nologo -v q -clp:ErrorsOnly || exit 1
dotnet build "$here/stubs/web/WebStandIn.vbproj" -nologo -v q -clp:ErrorsOnly || exit 1
mono "$here/stubs/web/bin/Debug/net48/WebStandIn.exe" "$port" >/dev/null &
web=$!
trap 'kill $web' EXIT
export PATH="$here/stubs:$PATH" MONO_IOMAP=all http_proxy="http://127.0.0.1:$port"
program="$here/src/bin/Debug/net48/avcoverartist.exe"
mono "$program" "$@"
# A skin change restarts the program as a new process: the web stand-in stays while any of them runs.
while pgrep -f "$program" >/dev/null; do sleep 1; done
