#!/usr/bin/env bash
# Builds every project of nsAll.slnx, then runs every test project under Mono (and Xvfb).
# Prints the closing line "N passed, N failed"; exits non-zero when a test fails or none ran.
set -uo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build nsAll.slnx -nologo -v q || { echo "0 passed, 1 failed"; exit 1; }
# the stand-ins the tests need: SQL Server on a fresh database made from the schema, the tax-code web service
work=$(mktemp -d)
mono stubs/sqlserver/bin/Debug/sqlserver.exe --script 007_nsServer/src/db/schema.sql "$work/test.sqlite" || { echo "0 passed, 1 failed"; exit 1; }
mono stubs/sqlserver/bin/Debug/sqlserver.exe 14330 "$work/test.sqlite" > "$work/sqlserver.log" 2>&1 &
pids=$!
mono stubs/webcf/bin/Debug/webcf.exe 8732 > "$work/webcf.log" 2>&1 &
pids="$pids $!"
trap 'kill $pids 2>/dev/null' EXIT
for i in $(seq 50); do (echo > /dev/tcp/127.0.0.1/14330) 2>/dev/null && (echo > /dev/tcp/127.0.0.1/8732) 2>/dev/null && break; sleep 0.2; done
# the server, with its shipped configuration (its client folder is the client program's build folder)
mkdir -p 005_nsQuaneZoDemo/src/bin/Debug
mono 007_nsServer/src/bin/Debug/nsServer.exe > "$work/nsServer.log" 2>&1 &
pids="$pids $!"
for i in $(seq 100); do (echo > /dev/tcp/127.0.0.1/8085) 2>/dev/null && break; sleep 0.2; done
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
