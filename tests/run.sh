#!/usr/bin/env bash
# Builds everything and runs all tests under Mono, in a virtual X display; ends with one line
# "N passed, N failed".
set -eo pipefail
source "$(dirname "$0")/../stubs/env.sh"
runner=$(ls "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
log=$(mktemp)
# The tests' own home: the program keeps its data in the upper-cased $HOME/爆サイ専用ブラウザ.
export HOME=/tmp/alraro-tests-home
mkdir -p "$HOME"
# Mono trusts the stand-in mail server's certificate once it is in this HOME's store.
cert-sync --user "$cert_dir/cert.pem" > /dev/null
status=0
xvfb-run -a -s "-screen 0 1400x1000x24" mono "$runner" "$root/tests/bin/Debug/net48/alraro.Tests.exe" -noshadow 2>&1 | tee "$log" || status=$?
line=$(grep -E "Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+" "$log" | tail -1 || true)
total=$(sed -E 's/.*Total: ([0-9]+).*/\1/' <<<"$line"); errors=$(sed -E 's/.*Errors: ([0-9]+).*/\1/' <<<"$line")
failed=$(sed -E 's/.*Failed: ([0-9]+).*/\1/' <<<"$line"); skipped=$(sed -E 's/.*Skipped: ([0-9]+).*/\1/' <<<"$line")
rm -f "$log"
[ -n "$line" ] || { echo "0 passed, 1 failed"; exit 1; }
echo "$((total - failed - skipped)) passed, $((failed + errors)) failed"
[ "$status" -eq 0 ] && [ "$failed" -eq 0 ] && [ "$errors" -eq 0 ]
