#!/usr/bin/env bash
# Builds every project of nsAll.slnx, then runs every test project under Mono (and Xvfb).
# Prints the closing line "N passed, N failed"; exits non-zero when a test fails or none ran.
set -uo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build nsAll.slnx -nologo -v q || { echo "0 passed, 1 failed"; exit 1; }
# the stand-ins the tests need (SQL Server on a fresh database made from the schema, the tax-code web service) and the server
work=$(mktemp -d)
db="$work/test.sqlite"
. ./services.sh || { echo "0 passed, 1 failed"; exit 1; }
export NS_SQL_CONN="Data Source=127.0.0.1,14330;Initial Catalog=dbNDGestione;User ID=sa;Password=sa"
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
dlls=$(ls tests/*/bin/Debug/*.Tests.dll)
out=$(mktemp)
xvfb-run -a mono "$runner" $dlls -noshadow 2>&1 | tee "$out"
rc=${PIPESTATUS[0]}
read -r total bad < <(grep -oE 'Total: +[0-9]+, Errors: +[0-9]+, Failed: +[0-9]+' "$out" |
  awk -F'[^0-9]+' '{t+=$2; b+=$3+$4} END {print t+0, b+0}')
[ "$rc" -ne 0 ] && [ "$bad" -eq 0 ] && bad=1
echo "$((total-bad)) passed, $bad failed"
[ "$total" -gt 0 ] && [ "$bad" -eq 0 ]
