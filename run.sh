#!/bin/sh
# Builds the page and starts the site: PostgreSQL with the project's database, the Mono FastCGI
# server on 127.0.0.1:9000 and nginx on 127.0.0.1:8080. Running it again restarts the servers.
set -e
cd "$(dirname "$0")"
top=$(pwd)
dotnet build src/App.vbproj -nologo -v q

service postgresql start
sql() { su postgres -c "psql -tAc \"$1\""; }
[ "$(sql "SELECT 1 FROM pg_roles WHERE rolname = 'cssd'")" = 1 ] || sql "CREATE ROLE cssd LOGIN PASSWORD 'cssd'"
[ "$(sql "SELECT 1 FROM pg_database WHERE datname = 'cssd'")" = 1 ] || sql "CREATE DATABASE cssd OWNER cssd"
PGPASSWORD=cssd PGOPTIONS="-c client_min_messages=warning" psql -h 127.0.0.1 -U cssd -d cssd -q -f db/schema.sql

mkdir -p .run/nginx/logs .run/nginx/tmp
chmod 777 .run/nginx/tmp
pkill -f "fastcgi-mono-server4.exe .*/socket=tcp:127.0.0.1:9000" || true
[ -f .run/nginx/nginx.pid ] && kill "$(cat .run/nginx/nginx.pid)" 2>/dev/null || true
sleep 1
nohup fastcgi-mono-server4 "/applications=/:$top/src" /socket=tcp:127.0.0.1:9000 > .run/fastcgi.log 2>&1 &
nginx -p "$top/.run/nginx/" -c "$top/nginx.conf"

address=http://127.0.0.1:8080/CSSD/CSSDprocessEnd.aspx
for i in $(seq 60); do
    curl -sf -o /dev/null "$address" && break
    sleep 1
done
echo "The page: $address"
