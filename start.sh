#!/bin/sh
# Builds and starts The Archivist under Mono, with the stand-ins of stubs/ in place.
here=$(cd "$(dirname "$0")" && pwd)
dotnet build "$here/src/avcoverartist.vbproj" -nologo -v q >/dev/null || exit 1
export PATH="$here/stubs:$PATH" MONO_IOMAP=all
exec mono "$here/src/bin/Debug/net48/avcoverartist.exe" "$@"
