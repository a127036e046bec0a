#!/bin/bash
# Builds everything and runs the tests under Mono and Xvfb against a fresh test database.
set -e -o pipefail
cd "$(dirname "$0")/.."
bash scripts/db.sh zentaria_test
export MONO_IOMAP=all ZENTARIA_BD=zentaria_test
LOG=$(mktemp)
rc=0
xvfb-run -a dotnet test tests/ZentaRia.Tests.vbproj 2>&1 | tee "$LOG" || rc=$?
# The plain closing line: "N passed, N failed".
sed -n 's/.*Failed: *\([0-9]*\), Passed: *\([0-9]*\), Skipped: *\([0-9]*\).*/\2 passed, \1 failed, \3 skipped/p' "$LOG" | tail -1
rm -f "$LOG"
exit $rc
