#!/bin/sh
# Starts the site (start.sh), then builds the tests and runs them against it under mono.
set -eu
cd "$(dirname "$0")"
./start.sh
dotnet build tests/Tests.vbproj -nologo -v q
packages=$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')
rc=0
mono "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" tests/bin/Tests.dll -noshadow > .run/tests.log 2>&1 || rc=$?
cat .run/tests.log
set -- $(sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\).*/\1 \2 \3/p' .run/tests.log) 0 1 0
echo "$(($1 - $2 - $3)) passed, $(($2 + $3)) failed"
exit $((rc + $2 + $3))
