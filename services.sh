# Sourced by test.sh and start.sh: starts in the background the SQL Server stand-in on 127.0.0.1:14330 over
# the SQLite file $db (made from the schema when missing), the tax-code web service stand-in on 8732 and the
# server nsServer.exe with its shipped configuration (port 8085); logs beside $db, processes in $pids, ended on exit.
# Everything started from here on (services, client, tests) runs in the Italian culture (Mono follows LANG).
unset LC_ALL
export LANG=it_IT.UTF-8
[ -f "$db" ] || mono stubs/sqlserver/bin/Debug/sqlserver.exe --script nsServer/src/db/schema.sql "$db" || return 1
log=$(dirname "$db")
mono stubs/sqlserver/bin/Debug/sqlserver.exe 14330 "$db" > "$log/sqlserver.log" 2>&1 &
pids=$!
mono stubs/webcf/bin/Debug/webcf.exe 8732 > "$log/webcf.log" 2>&1 &
pids="$pids $!"
trap 'kill $pids 2>/dev/null' EXIT
for i in $(seq 50); do (echo > /dev/tcp/127.0.0.1/14330) 2>/dev/null && (echo > /dev/tcp/127.0.0.1/8732) 2>/dev/null && break; sleep 0.2; done
# the server's client folder is the client program's build folder
mkdir -p nsQuaneZoDemo/src/bin/Debug
mono nsServer/src/bin/Debug/nsServer.exe > "$log/nsServer.log" 2>&1 &
pids="$pids $!"
for i in $(seq 100); do (echo > /dev/tcp/127.0.0.1/8085) 2>/dev/null && break; sleep 0.2; done
