#!/bin/sh
# Stand-in for the ORCA database: starts PostgreSQL (Debian's postgresql) on 127.0.0.1 with a data
# folder and port of its own, and loads schema.sql and data.sql afresh. "orca-db.sh stop" stops it.
# Connect with address 127.0.0.1, port $ORCA_DB_PORT (54329), database orca, user orca, password orca.
set -e
here=$(cd "$(dirname "$0")" && pwd)
port=${ORCA_DB_PORT:-54329}
data=${ORCA_DB_DATA:-/tmp/orca-db}
bin=$(ls -d /usr/lib/postgresql/*/bin | tail -n 1)
# initdb and pg_ctl refuse to run as root.
as_owner() { if [ "$(id -u)" = 0 ]; then su postgres -s /bin/sh -c "$*"; else sh -c "$*"; fi; }

if [ -f "$data/postmaster.pid" ]; then
    as_owner "'$bin/pg_ctl' -D '$data' -m fast -w stop" >/dev/null
fi
[ "$1" = stop ] && exit 0

rm -rf "$data"
mkdir -p "$data"
[ "$(id -u)" = 0 ] && chown postgres "$data"
as_owner "'$bin/initdb' -D '$data' -U postgres -A trust -E UTF8 --no-locale" >/dev/null
as_owner "'$bin/pg_ctl' -D '$data' -l '$data/server.log' -w -o \"-c listen_addresses=127.0.0.1 -p $port -k '$data'\" start" >/dev/null
psql -q -h 127.0.0.1 -p "$port" -U postgres -c "CREATE ROLE orca LOGIN PASSWORD 'orca'" -c "CREATE DATABASE orca OWNER orca"
psql -q -v ON_ERROR_STOP=1 -h 127.0.0.1 -p "$port" -U orca -d orca -f "$here/schema.sql" -f "$here/data.sql"
echo "ORCA database stand-in on 127.0.0.1:$port"
