#!/usr/bin/env bash
# Starts the whole program on this machine: builds, starts the stand-ins and the server (services.sh) on the
# database file given with --db (default data/dbNDGestione.sqlite, made from the schema when missing), then the
# client ndQuaneZoDemo.exe, which reads _configClient.txt beside it. With --updater DIR: the updater, renamed to
# the application's name (DIR/QuaneZoDemo.exe, with this machine's
# _configClient.txt when DIR has none), syncs DIR from the server's client folder and starts the client.
set -uo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
db=data/dbNDGestione.sqlite
upd=
while [ $# -gt 0 ]; do
  case $1 in --db) db=$2; shift 2 ;; --updater) upd=$(realpath -m "$2"); shift 2 ;; *) echo "usage: $0 [--db FILE] [--updater DIR]"; exit 2 ;; esac
done
dotnet build nsAll.slnx -nologo -v q || exit 1
mkdir -p "$(dirname "$db")"
db=$(realpath "$(dirname "$db")")/$(basename "$db")
. ./services.sh || exit 1
if [ -z "$upd" ]; then
  mono nsQuaneZoDemo/src/bin/Debug/ndQuaneZoDemo.exe
else
  mkdir -p "$upd" && cp nsClientUpdate/src/bin/Debug/nsClientUpdate.exe "$upd/QuaneZoDemo.exe"
  cp -n nsQuaneZoDemo/src/_configClient.txt "$upd/"
  (cd "$upd" && mono QuaneZoDemo.exe)
  # the updater ends once it has started the client: wait for the client
  while pgrep -f "$upd.ndQuaneZoDemo.exe" > /dev/null; do sleep 1; done
fi
