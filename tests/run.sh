#!/usr/bin/env bash
# Builds the program and its tests, runs the tests under Mono (in a virtual X display, since
# some tests make Windows Forms controls) and prints the plain line "N passed, N failed".
set -u
cd "$(dirname "$0")/.."
dotnet build tests -c Release -nologo -v q || exit 1
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe)
export MONO_IOMAP=all
# A temp folder of its own, so the settings draft of a running program is not touched.
export TMPDIR=$(mktemp -d)
xvfb-run -a mono "$runner" tests/bin/Release/net48/SigfoxModbusGW.Tests.dll -parallel none -noshadow | tee /tmp/xunit-$$.log
rc=${PIPESTATUS[0]}
line=$(grep -E "Total: [0-9]+" /tmp/xunit-$$.log | tail -n 1)
total=$(sed -E 's/.*Total: ([0-9]+).*/\1/' <<<"$line")
failed=$(sed -E 's/.*Failed: ([0-9]+).*/\1/' <<<"$line")
errors=$(sed -E 's/.*Errors: ([0-9]+).*/\1/' <<<"$line")
skipped=$(sed -E 's/.*Skipped: ([0-9]+).*/\1/' <<<"$line")
rm -f /tmp/xunit-$$.log
[ -n "$line" ] || { echo "0 passed, 1 failed"; exit 1; }
echo "$((total - failed - skipped)) passed, $((failed + errors)) failed"
exit "$rc"
