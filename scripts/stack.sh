#!/bin/bash
# Installs what is missing, builds, and starts the stand-ins: PostgreSQL (private folder, port 55432),
# SqlGate (127.0.0.1:55433, DSN POS) and WebStub (127.0.0.1:58080). Sourced by test.sh and start.sh.
# RESET_DB=1 loads db/schema.sql and stubs/db/seed.sql afresh.
set -e
ROOT=$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)
RUN=$ROOT/run
mkdir -p "$RUN"
need=""
for p in mono-complete xvfb xauth unixodbc odbc-postgresql postgresql x11-apps xdotool; do
  dpkg -s $p >/dev/null 2>&1 || need="$need $p"
done
if [ -n "$need" ]; then
  apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $need >/dev/null
fi

dotnet build "$ROOT/lorbetra.slnx" -nologo -v q -clp:ErrorsOnly

PGBIN=$(ls -d /usr/lib/postgresql/*/bin | sort -V | tail -1)
PGDATA=/tmp/lorbetra-pg
pg() { runuser -u postgres -- "$@"; }
if [ ! -f $PGDATA/PG_VERSION ]; then
  mkdir -p $PGDATA && chown postgres $PGDATA
  pg $PGBIN/initdb -D $PGDATA -A trust -U postgres >/dev/null
  RESET_DB=1
fi
pg $PGBIN/pg_ctl -D $PGDATA status >/dev/null 2>&1 || \
  pg $PGBIN/pg_ctl -D $PGDATA -l $PGDATA/server.log -w -o "-p 55432 -k $PGDATA -c listen_addresses=127.0.0.1" start >/dev/null
psql_() { psql -h 127.0.0.1 -p 55432 -U postgres -v ON_ERROR_STOP=1 -q "$@"; }
if [ "$RESET_DB" = 1 ] || ! psql_ -lqt | grep -qw pos; then
  psql_ -c "DROP DATABASE IF EXISTS pos WITH (FORCE)"
  psql_ -c "CREATE DATABASE pos"
  for r in sa sa_it sa_posting; do
    psql_ -tc "SELECT 1 FROM pg_roles WHERE rolname='$r'" | grep -q 1 || psql_ -c "CREATE ROLE $r LOGIN"
  done
  psql_ -d pos -f "$ROOT/db/schema.sql" >/dev/null
  psql_ -d pos -f "$ROOT/stubs/db/seed.sql" >/dev/null
  cp "$ROOT/stubs/WebStub/data.xml" "$RUN/webstub.xml"
fi

for s in sqlgate webstub; do
  [ -f "$RUN/$s.pid" ] && kill "$(cat "$RUN/$s.pid")" 2>/dev/null || true
done
sleep 0.3
nohup mono "$ROOT/stubs/SqlGate/bin/Debug/net48/SqlGate.exe" 55433 55432 >"$RUN/sqlgate.log" 2>&1 &
echo $! >"$RUN/sqlgate.pid"
nohup mono "$ROOT/stubs/WebStub/bin/Debug/net48/WebStub.exe" 58080 "$RUN/webstub.xml" >"$RUN/webstub.log" 2>&1 &
echo $! >"$RUN/webstub.pid"
for port in 55433 58080; do
  for i in $(seq 50); do (echo >/dev/tcp/127.0.0.1/$port) 2>/dev/null && break; sleep 0.2; done
done

export ODBCINI=$ROOT/stubs/odbc.ini ODBCSYSINI=$ROOT/stubs
export RAWPRINT_SPOOL=$RUN/spool PATH=$ROOT/stubs/bin:$PATH
export LANG=id_ID.UTF-8 MONO_IOMAP=all
