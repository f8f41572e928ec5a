#!/usr/bin/env bash
# Starts the stand-in services on this machine, each only if it is not running yet:
#  - a throwaway PostgreSQL cluster (as user postgres, 127.0.0.1, the port of the DSN setting), loaded afresh
#    with db/td03.sql and stubs/seed.sql;
#  - the web service stand-in (stubs/wsTD03) on the port of the ServiceUrl setting;
#  - cupsd with the cups-pdf queue "PDF" as the default printer (needs root).
# It ends nothing.
set -euo pipefail
root=$(cd "$(dirname "$0")/.." && pwd)
settings="$root/src/TD03WS.settings.xml"
pg_port=$(grep -o 'Port=[0-9]*' "$settings" | head -1 | cut -d= -f2)
ws_port=$(grep -o '127.0.0.1:[0-9]*/wsTD03' "$settings" | cut -d: -f2 | cut -d/ -f1)
pg_bin=$(ls -d /usr/lib/postgresql/*/bin | sort -V | tail -1)
pg_data=/tmp/td03ws-pg
as_pg() { if [ "$(id -un)" = postgres ]; then "$@"; else runuser -u postgres -- "$@"; fi; }

if ! "$pg_bin/pg_isready" -q -h 127.0.0.1 -p "$pg_port"; then
  if [ ! -s "$pg_data/PG_VERSION" ]; then
    install -d -o postgres -g postgres "$pg_data"
    as_pg "$pg_bin/initdb" -D "$pg_data" -U postgres --auth=trust >/dev/null
  fi
  as_pg "$pg_bin/pg_ctl" -D "$pg_data" -l "$pg_data/log" -w \
    -o "-c listen_addresses=127.0.0.1 -p $pg_port -k /tmp -c fsync=off" start >/dev/null
fi
export PGOPTIONS="-c client_min_messages=warning"
psql=(psql -q -v ON_ERROR_STOP=1 -h 127.0.0.1 -p "$pg_port" -U postgres)
"${psql[@]}" -d postgres -c "DROP DATABASE IF EXISTS td03 WITH (FORCE)" -c "CREATE DATABASE td03"
"${psql[@]}" -d td03 -f "$root/db/td03.sql" -f "$root/stubs/seed.sql" >/dev/null

if ! (exec 3<>"/dev/tcp/127.0.0.1/$ws_port") 2>/dev/null; then
  dotnet build "$root/stubs/wsTD03" -nologo -v q >/dev/null
  nohup mono "$root/stubs/wsTD03/bin/Debug/net48/wsTD03.exe" "$ws_port" >/tmp/td03ws-ws.log 2>&1 &
  for _ in $(seq 50); do (exec 3<>"/dev/tcp/127.0.0.1/$ws_port") 2>/dev/null && break; sleep 0.2; done
fi

if [ "$(id -u)" = 0 ] && command -v cupsd >/dev/null; then
  pgrep -x cupsd >/dev/null || cupsd
  for _ in $(seq 50); do lpstat -r >/dev/null 2>&1 && break; sleep 0.2; done
  lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_noopt.ppd -E 2>/dev/null
  lpadmin -d PDF
fi
