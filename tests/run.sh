#!/bin/bash
# Builds the solution and runs the NUnit tests under Xvfb (needs MariaDB with db/ loaded into
# clientshare_test: see .ci/run). Exit code: the number of failures.
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
dotnet build ClientShare.sln -nologo -v q 2>&1 | grep -E "error|rror\(s\)" ; [ "${PIPESTATUS[0]}" = 0 ] || exit 1
OUT=$(mktemp)
xvfb-run -a mono ~/.nuget/packages/nunit.consolerunner/3.22.0/tools/nunit3-console.exe \
    tests/ClientShare.Tests/bin/Debug/ClientShare.Tests.dll --inprocess --noresult 2>&1 | tee "$OUT"
RC=${PIPESTATUS[0]}
grep -E "^\s*Test Count:" "$OUT" | sed -E 's/.*Passed: ([0-9]+), Failed: ([0-9]+).*/\1 passed, \2 failed/'
rm -f "$OUT"
exit $RC
