#!/usr/bin/env bash
# Starts the Care Desk site on http://127.0.0.1:8080 (bash run.sh), or starts a fresh one on 8081 and runs the tests
# against it (bash run.sh test). Installs what is missing, builds, starts PostgreSQL, Mono's FastCGI server and nginx,
# and stops what it started when it ends.
set -euo pipefail
root=$(cd "$(dirname "$0")" && pwd)
mode=${1:-start}
if [ "$mode" = test ]; then port=8081 fcgi=9001; else port=8080 fcgi=9000; fi

missing=""
for pkg in mono-complete mono-fastcgi-server4 nginx-light postgresql llvm; do
    dpkg -s "$pkg" >/dev/null 2>&1 || missing="$missing $pkg"
done
if [ -n "$missing" ]; then
    apt-get update -q && DEBIAN_FRONTEND=noninteractive apt-get install -y -q $missing
fi
(cd "$root/src" && npm ci --no-audit --no-fund --loglevel=error)
dotnet build "$root/src/App.vbproj" -nologo -v q
dotnet build "$root/stubs/SignIn/SignIn.vbproj" -nologo -v q

# The database: created with its schema and sample on first start; the tests always start from the sample.
read -r version cluster _ < <(pg_lsclusters -h | head -n 1)
pg_ctlcluster "$version" "$cluster" start >/dev/null 2>&1 || true
sql() { runuser -u postgres -- psql -v ON_ERROR_STOP=1 -qtA "$@"; }
[ "$mode" = test ] && sql -c "DROP DATABASE IF EXISTS caredesk WITH (FORCE)"
if [ -z "$(sql -c "SELECT 1 FROM pg_database WHERE datname = 'caredesk'")" ]; then
    [ -n "$(sql -c "SELECT 1 FROM pg_roles WHERE rolname = 'caredesk'")" ] || sql -c "CREATE ROLE caredesk LOGIN PASSWORD 'caredesk'"
    sql -c "CREATE DATABASE caredesk OWNER caredesk"
    PGPASSWORD=caredesk psql -h 127.0.0.1 -U caredesk -d caredesk -v ON_ERROR_STOP=1 -q -f "$root/src/App_Data/CareDesk.sql"
fi

run=$(mktemp -d)
mkdir -p "$run/body" "$run/fastcgi"
sed -e "s|@PORT@|$port|g" -e "s|@FCGI@|$fcgi|g" -e "s|@ROOT@|$root|g" -e "s|@RUN@|$run|g" "$root/conf/nginx.conf" > "$run/nginx.conf"
pids=()
stop() { kill "${pids[@]}" 2>/dev/null || true; wait 2>/dev/null || true; rm -rf "$run"; }
trap stop EXIT
trap 'exit 130' INT TERM
export MONO_IOMAP=all
fastcgi-mono-server4 /applications=/:"$root/src" /socket=tcp:127.0.0.1:$fcgi > "$run/mono.log" 2>&1 &
pids+=($!)
nginx -c "$run/nginx.conf" -p "$run" &
pids+=($!)
url="http://127.0.0.1:$port"
for _ in $(seq 60); do
    curl -sf -o /dev/null "$url/Login.aspx" && break
    sleep 1
done

if [ "$mode" = test ]; then
    CAREDESK_URL=$url dotnet test "$root/tests/Tests.vbproj" -nologo
else
    echo "Care Desk is at $url/CareDesk/PendingProcedure.aspx?Module=OP (Ctrl+C stops it)"
    wait
fi
