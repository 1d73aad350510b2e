#!/usr/bin/env bash
# Builds the page and starts PostgreSQL, fastcgi-mono-server4 and nginx on 127.0.0.1.
# Safe to run again: it creates the database only when missing and restarts the web servers.
set -euo pipefail
root=$(cd "$(dirname "$0")" && pwd)
run="$root/.run"
page=http://127.0.0.1:8080/LabResult/HistoPathologySettings.aspx
mkdir -p "$run/tmp"

dotnet build "$root/src/App.vbproj" -nologo -v quiet

# PostgreSQL: Debian's cluster, with the page's role, database and schema added when missing.
service postgresql start >/dev/null
until pg_isready -q -h 127.0.0.1; do sleep 1; done
as_postgres() { (cd / && runuser -u postgres -- psql -v ON_ERROR_STOP=1 -tAq "$@"); }
if [ -z "$(as_postgres -c "SELECT 1 FROM pg_roles WHERE rolname = 'labresult'")" ]; then
    as_postgres -c "CREATE ROLE labresult LOGIN PASSWORD 'labresult'"
fi
if [ -z "$(as_postgres -c "SELECT 1 FROM pg_database WHERE datname = 'labresult'")" ]; then
    as_postgres -c "CREATE DATABASE labresult OWNER labresult"
    PGPASSWORD=labresult psql -h 127.0.0.1 -U labresult -d labresult -v ON_ERROR_STOP=1 -q \
        -f "$root/src/App_Data/HistopathologySettings.sql"
fi

# ASP.NET: fastcgi-mono-server4 serving src/ as the application's root.
if [ -f "$run/fastcgi.pid" ]; then
    old=$(cat "$run/fastcgi.pid")
    kill "$old" 2>/dev/null || true
    while kill -0 "$old" 2>/dev/null; do sleep 1; done
fi
nohup fastcgi-mono-server4 /applications=/:"$root/src" /socket=tcp:127.0.0.1:9000 \
    >"$run/fastcgi.log" 2>&1 </dev/null &
echo $! >"$run/fastcgi.pid"

# nginx in front of it on port 8080.
nginx_cmd=(nginx -p "$run/" -c "$root/conf/nginx.conf")
if [ -f "$run/nginx.pid" ] && kill -0 "$(cat "$run/nginx.pid")" 2>/dev/null; then
    "${nginx_cmd[@]}" -s reload
else
    "${nginx_cmd[@]}"
fi

for _ in $(seq 120); do
    [ "$(curl -s -o /dev/null -w '%{http_code}' "$page")" = 200 ] && { echo "The page is at $page"; exit 0; }
    sleep 1
done
echo "The page did not answer at $page; see $run/fastcgi.log" >&2
exit 1
