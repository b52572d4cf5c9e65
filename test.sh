#!/bin/bash
# Builds the program, the helper library and their tests, then runs both test assemblies with
# the xunit console runner on Mono. Needs a display (run it under xvfb-run on a server).
set -e
cd "$(dirname "$0")"
dotnet build TileMage.slnx -nologo -v quiet
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
set +e
mono "$runner" 001_TileMage/tests/bin/Debug/net48/TileMage.Tests.dll \
	002_TMHelper/tests/bin/Debug/net48/TMHelper.Tests.dll -noshadow | tee test.log
status=${PIPESTATUS[0]}
# Sums the runner's "Total: T, Errors: E, Failed: F, Skipped: S" line of each assembly.
awk -F'[:,] *' '/ Total: /{p+=$2-$4-$6-$8; f+=$4+$6} END{printf "%d passed, %d failed\n", p, f}' test.log
rm -f test.log
exit $status
