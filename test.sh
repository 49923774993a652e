#!/usr/bin/env bash
# Builds the solution and runs every test project under Mono; exits non-zero on any failure.
set -uo pipefail
cd "$(dirname "$0")"
source ./env.sh
dotnet build TradingClient.sln -nologo -v q || exit 1
runner=$(ls "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
status=0 passed=0 failed=0
for dll in */tests/bin/Debug/net48/*.Tests.dll; do
    log=$(mktemp)
    mono "$runner" "$dll" -parallel none -noshadow 2>&1 | tee "$log"
    rc=${PIPESTATUS[0]}
    out=$(grep 'Total:' "$log" | tail -1)
    rm -f "$log"
    [ "$rc" = 0 ] && [ -n "$out" ] || status=1
    total=$(sed -n 's/.*Total: \([0-9]*\).*/\1/p' <<<"$out")
    bad=$(( $(sed -n 's/.*Errors: \([0-9]*\), Failed: \([0-9]*\).*/\1+\2/p' <<<"$out") ))
    skipped=$(sed -n 's/.*Skipped: \([0-9]*\).*/\1/p' <<<"$out")
    passed=$((passed + ${total:-0} - bad - ${skipped:-0})) failed=$((failed + bad))
done
echo "$passed passed, $failed failed"
exit $status
