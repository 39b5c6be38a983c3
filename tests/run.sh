#!/usr/bin/env bash
# Builds the program and its tests, runs the tests with xunit's console runner under Mono and Xvfb,
# and ends with the line "N passed, N failed". Fails when a test fails or none ran.
set -uo pipefail
cd "$(dirname "$0")/.."
dotnet build tests/areaslide.Tests.vbproj -nologo -v q || exit 1
packages="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')"
runner="$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
out="$(mktemp)"
MONO_IOMAP=all xvfb-run -a -s "-screen 0 1280x1024x24" \
    mono "$runner" tests/bin/Debug/net48/areaslide.Tests.dll -parallel none 2>&1 | tee "$out"
summary="$(grep -o 'Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*, Skipped: [0-9]*' "$out" | tail -1)"
total=$(sed -E 's/Total: ([0-9]+).*/\1/' <<<"$summary"); total=${total:-0}
errors=$(sed -E 's/.*Errors: ([0-9]+).*/\1/' <<<"$summary"); errors=${errors:-0}
failed=$(sed -E 's/.*Failed: ([0-9]+).*/\1/' <<<"$summary"); failed=${failed:-0}
skipped=$(sed -E 's/.*Skipped: ([0-9]+).*/\1/' <<<"$summary"); skipped=${skipped:-0}
echo "$((total - failed - skipped)) passed, $((failed + errors)) failed"
[ "$total" -gt 0 ] && [ "$failed" -eq 0 ] && [ "$errors" -eq 0 ]
