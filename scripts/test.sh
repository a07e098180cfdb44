#!/usr/bin/env bash
# Installs what is missing, builds the site, starts it and runs the tests against it.
# Prints the closing line "N passed, N failed"; exits non-zero when a test fails.
set -u
top=$(cd "$(dirname "$0")/.." && pwd)
cd "$top"
bash scripts/install.sh || exit 1
dotnet build src/App.vbproj -nologo -v q || exit 1
RELOAD_DB=1 bash scripts/start.sh || exit 1
log=$(mktemp)
dotnet test tests/Tests.vbproj -nologo 2>&1 | tee "$log"
rc=${PIPESTATUS[0]}
passed=$(grep -oE 'Passed: +[0-9]+' "$log" | grep -oE '[0-9]+' | tail -1)
failed=$(grep -oE 'Failed: +[0-9]+' "$log" | grep -oE '[0-9]+' | tail -1)
echo "${passed:-0} passed, ${failed:-0} failed"
[ "$rc" -eq 0 ] && [ "${passed:-0}" -gt 0 ]
