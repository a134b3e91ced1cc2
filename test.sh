#!/bin/sh
# Builds the program and its tests, then runs the tests under Xvfb with the stand-ins of stubs/ in place.
# The tests get a registry of their own (HOME), so a user's settings are left alone.
here=$(cd "$(dirname "$0")" && pwd)
dotnet build "$here/tests/Tests.vbproj" -nologo -v q -clp:ErrorsOnly || exit 1
export PATH="$here/stubs:$PATH" MONO_IOMAP=all HOME="$(mktemp -d)"
out="$HOME/xunit.log"
xvfb-run -a -s "-screen 0 1400x900x24" mono "$here/tests/bin/Debug/net48/xunit.console.exe" "$here/tests/bin/Debug/net48/Tests.dll" -noshadow >"$out" 2>&1
status=$?
cat "$out"
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' "$out" |
  while read total errors failed skipped; do echo "$((total - errors - failed - skipped)) passed, $((errors + failed)) failed"; done
exit $status
