#!/usr/bin/env bash
# Builds every project of the repository, then runs the xunit tests under Mono and Xvfb with a
# throw-away HOME (Mono keeps the Windows registry there). Ends with "N passed, N failed".
set -uo pipefail
cd "$(dirname "$0")"
dotnet build LorviLio.slnx -nologo -v q -clp:ErrorsOnly || exit 1
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
home=$(mktemp -d)
HOME=$home MONO_IOMAP=all timeout -k 10 900 xvfb-run -a mono "$runner" tests/bin/Debug/net48/LorviLio.Tests.dll -parallel none -noshadow -noappdomain 2>&1 | tee "$home/run.txt"
summary=$(grep -E "Total: [0-9]+" "$home/run.txt" | tail -1)
if [ -z "$summary" ]; then echo "0 passed, 1 failed"; exit 1; fi
total=$(sed -E 's/.*Total: ([0-9]+).*/\1/' <<<"$summary")
failed=$(sed -E 's/.*Failed: ([0-9]+).*/\1/' <<<"$summary")
errors=$(sed -E 's/.*Errors: ([0-9]+).*/\1/' <<<"$summary")
skipped=$(sed -E 's/.*Skipped: ([0-9]+).*/\1/' <<<"$summary")
echo "$((total - failed - skipped)) passed, $((failed + errors)) failed"
# Judged by the summary: Mono can fail the runner's own shutdown after it (a timer thread aborted
# while the runtime exits), which says nothing of the tests.
[ "$total" -gt 0 ] && [ "$((failed + errors))" -eq 0 ]
