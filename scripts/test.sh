#!/usr/bin/env bash
# Builds everything, starts MariaDB and the SQL Server stand-in (scripts/services.sh) and runs the
# tests of tests/ under Mono and xvfb-run. Prints the closing line "N passed, N failed".
set -e
top=$(cd "$(dirname "$0")/.." && pwd)
cd "$top"
# The program reads and writes dates in the Swiss German form (dd.MM.yyyy).
export LANG=de_CH.UTF-8
dotnet build AssetMgmt.sln -clp:ErrorsOnly -nologo -v q -nodeReuse:false -p:UseSharedCompilation=false
scripts/services.sh start
runner=$(find "$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')" \
  -path '*xunit.runner.console/2.9.3/tools/net472/xunit.console.exe' | head -n 1)
set +e
MONO_IOMAP=all xvfb-run -a mono "$runner" tests/bin/Debug/net48/Tests.dll -noshadow -parallel none 2>&1 | tee .run/tests.log
rc=${PIPESTATUS[0]}
set -e
line=$(grep -E 'Total: [0-9]+' .run/tests.log | tail -n 1)
total=$(echo "$line" | sed -E 's/.*Total: ([0-9]+).*/\1/')
failed=$(echo "$line" | sed -E 's/.*Failed: ([0-9]+).*/\1/')
errors=$(echo "$line" | sed -E 's/.*Errors: ([0-9]+).*/\1/')
skipped=$(echo "$line" | sed -E 's/.*Skipped: ([0-9]+).*/\1/')
if [ -z "$line" ]; then echo "0 passed, 1 failed"; exit 1; fi
echo "$((total - failed - errors - skipped)) passed, $((failed + errors)) failed"
[ "$rc" = 0 ] && [ "$total" -gt 0 ]
