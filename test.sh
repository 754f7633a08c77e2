#!/usr/bin/env bash
# Builds the three parts, the stand-ins and the tests, then runs every test under Mono.
# Needs the .NET SDK, Mono and Xvfb (.ci/run installs them); starts Xvfb itself if no DISPLAY.
set -euo pipefail
cd "$(dirname "$0")"
if [ -z "${DISPLAY:-}" ]; then exec xvfb-run -a "$0" "$@"; fi
for project in tests/EXFOLDERVIEWLib.Tests/EXFOLDERVIEWLib.Tests.csproj tests/SenseMaster.Tests/SenseMaster.Tests.vbproj; do
    dotnet build "$project" -c Release -nologo -v q -clp:ErrorsOnly
done
packages="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')"
export MONO_IOMAP=all
log="$(mktemp)"
status=0
mono "$packages/nunit.consolerunner/3.16.3/tools/nunit3-console.exe" --inprocess --noresult \
    tests/EXFOLDERVIEWLib.Tests/bin/Release/net48/EXFOLDERVIEWLib.Tests.dll \
    tests/SenseMaster.Tests/bin/Release/net48/SenseMaster.Tests.dll | tee "$log" || status=$?
sed -nE 's/.*Test Count: [0-9]+, Passed: ([0-9]+), Failed: ([0-9]+).*/\1 passed, \2 failed/p' "$log"
rm -f "$log"
exit $status
