#!/usr/bin/env bash
# Stand-in for the company's SQL Server database: starts a new throwaway PostgreSQL 15 cluster
# on 127.0.0.1 at port WMS_DB_PORT (54329 unless set; start/App.config names the same port) and
# loads src/schema.sql, isnull.sql and the sample company of sample.sql into database company.
set -e
here=$(cd "$(dirname "$0")" && pwd)
port=${WMS_DB_PORT:-54329}
dir=${WMS_DB_DIR:-/tmp/wmsviewtran-pg}
bin=/usr/lib/postgresql/15/bin
# initdb refuses root, so root runs the server as user postgres.
as_owner() { if [ "$(id -u)" = 0 ]; then su postgres -s /bin/bash -c "$1"; else bash -c "$1"; fi; }
[ -f "$dir/postmaster.pid" ] && as_owner "$bin/pg_ctl -D $dir -m fast stop" || true
rm -rf "$dir" && mkdir -p "$dir"
[ "$(id -u)" = 0 ] && chown postgres "$dir"
as_owner "$bin/initdb -D $dir -A trust -U postgres" >/dev/null
as_owner "$bin/pg_ctl -D $dir -l $dir/server.log -o '-h 127.0.0.1 -p $port -k $dir' -w start" >/dev/null
psql="psql -h 127.0.0.1 -p $port -U postgres -q -v ON_ERROR_STOP=1"
$psql -c 'create database company'
for f in "$here/../src/schema.sql" "$here/isnull.sql" "$here/sample.sql"; do $psql -d company -f "$f"; done
echo "company database on 127.0.0.1:$port"
