#!/usr/bin/env bash
# Starts the database the screen works on: a private PostgreSQL cluster standing in for SQL Server,
# on localhost at port $POS_PGPORT (54329) with trust auth, its files in $POS_PGDATA. It makes the
# database pos anew from stubs/sqlserver.sql, db/schema.sql and db/demo.sql.
set -euo pipefail
root=$(cd "$(dirname "$0")/.." && pwd)
port=${POS_PGPORT:-54329}
data=${POS_PGDATA:-/tmp/pos-pgdata}
bin=$(ls -d /usr/lib/postgresql/*/bin | sort -V | tail -n 1)
as_owner() { if [ "$(id -u)" = 0 ]; then runuser -u postgres -- "$@"; else "$@"; fi; }

if [ ! -s "$data/PG_VERSION" ]; then
    mkdir -p "$data"
    [ "$(id -u)" = 0 ] && chown postgres "$data"
    as_owner "$bin/initdb" -D "$data" -U postgres -A trust -E UTF8 --locale=C >/dev/null
fi
if ! "$bin/pg_isready" -q -h localhost -p "$port"; then
    # A machine that stopped with the server up leaves lock files naming a pid that may now be another
    # process, even another server's; the server would then not start.
    pid=$(head -n 1 "$data/postmaster.pid" 2>/dev/null || true)
    if [ -n "$pid" ] && ! grep -qaF -- "$data" "/proc/$pid/cmdline" 2>/dev/null; then
        rm -f "$data/postmaster.pid" "/tmp/.s.PGSQL.$port.lock"
    fi
    as_owner "$bin/pg_ctl" -D "$data" -w -l "$data/server.log" \
        -o "-p $port -k /tmp -c listen_addresses=localhost" start >/dev/null
fi
export PGOPTIONS="-c client_min_messages=warning"
psql() { command psql -q -v ON_ERROR_STOP=1 -h localhost -p "$port" -U postgres "$@"; }
psql -d postgres -c "drop database if exists pos" -c "create database pos"
for f in stubs/sqlserver.sql db/schema.sql db/demo.sql; do psql -d pos -f "$root/$f" >/dev/null; done
echo "database pos on localhost:$port"
