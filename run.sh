#!/usr/bin/env bash
# ./run.sh start  builds the page and serves it at the printed URL (PostgreSQL, fastcgi-mono-server4, nginx)
# ./run.sh test   does the same, runs the tests against it, then stops what it started
# ./run.sh stop   stops the site's fastcgi server and nginx
set -euo pipefail
cd "$(dirname "$0")"
ROOT=$(pwd)
RUN=/tmp/pharmacystore-site
URL=http://127.0.0.1:8080/PharmacyStore/UserGroupwiseDashboardSettings.aspx

stop_site() {
    [ -f "$RUN/nginx.pid" ] && nginx -c "$RUN/nginx.conf" -s stop 2>/dev/null || true
    [ -f "$RUN/fastcgi.pid" ] && kill "$(cat "$RUN/fastcgi.pid")" 2>/dev/null || true
    rm -f "$RUN"/*.pid
}
[ "${1:-}" = stop ] && { stop_site; exit 0; }
[ "${1:-}" = start ] || [ "${1:-}" = test ] || { echo "usage: $0 start|test|stop" >&2; exit 2; }

# Debian packages, installed when missing
packages=(mono-complete mono-fastcgi-server4 nginx-light postgresql curl)
[ "$1" = test ] && packages+=(chromium)
missing=()
for p in "${packages[@]}"; do dpkg -s "$p" >/dev/null 2>&1 || missing+=("$p"); done
if [ ${#missing[@]} -gt 0 ]; then
    apt-get update
    DEBIAN_FRONTEND=noninteractive apt-get install -y "${missing[@]}"
fi

# PostgreSQL: the role and database of web.config; db/schema.sql loaded into a new database, and anew for tests
pg_was_up=yes
service postgresql status >/dev/null 2>&1 || { pg_was_up=no; service postgresql start; }
psql_admin() { su postgres -c "psql -v ON_ERROR_STOP=1 -qtA $*"; }
[ "$(psql_admin "-c \"SELECT 1 FROM pg_roles WHERE rolname = 'pharmacystore'\"")" = 1 ] ||
    psql_admin "-c \"CREATE ROLE pharmacystore LOGIN PASSWORD 'pharmacystore'\""
if [ "$(psql_admin "-c \"SELECT 1 FROM pg_database WHERE datname = 'pharmacystore'\"")" != 1 ]; then
    psql_admin "-c \"CREATE DATABASE pharmacystore OWNER pharmacystore\""
    fresh=yes
fi
if [ "${fresh:-}" = yes ] || [ "$1" = test ]; then
    PGPASSWORD=pharmacystore PGOPTIONS='-c client_min_messages=warning' psql -v ON_ERROR_STOP=1 -q -h 127.0.0.1 -U pharmacystore pharmacystore -f db/schema.sql
fi

dotnet build src/App.vbproj -nologo -v:q

# The site: fastcgi-mono-server4 (xsp4 does not start with Debian's Mono) behind nginx
stop_site
mkdir -p "$RUN"
cat > "$RUN/nginx.conf" <<CONF
worker_processes 1;
pid $RUN/nginx.pid;
error_log $RUN/nginx-error.log;
events { worker_connections 64; }
http {
    access_log off;
    client_body_temp_path $RUN/body;
    fastcgi_temp_path $RUN/fastcgi;
    server {
        listen 127.0.0.1:8080;
        root $ROOT/src;
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_param PATH_INFO "";
            fastcgi_pass 127.0.0.1:9000;
        }
    }
}
CONF
setsid fastcgi-mono-server4 --applications=/:"$ROOT/src" --socket=tcp:127.0.0.1:9000 > "$RUN/fastcgi.log" 2>&1 < /dev/null &
echo $! > "$RUN/fastcgi.pid"
nginx -c "$RUN/nginx.conf"
for _ in $(seq 60); do curl -sf -o /dev/null "$URL" && break; sleep 1; done
curl -sf -o /dev/null "$URL" || { echo "the site did not answer; see $RUN/fastcgi.log" >&2; exit 1; }

if [ "$1" = start ]; then
    echo "The page is served at $URL (./run.sh stop stops it)"
    exit 0
fi

stop_all() {
    stop_site
    [ "$pg_was_up" = yes ] || service postgresql stop
}
trap stop_all EXIT
dotnet build tests/Tests.vbproj -nologo -v:q
runner="$(dotnet nuget locals global-packages -l | sed 's/^[^:]*: //')/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
status=0
mono "$runner" tests/bin/Tests.dll | tee "$RUN/tests.log" || status=$?
# the summary as a plain closing line
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\).*/\1 \2 \3/p' "$RUN/tests.log" |
    while read -r total errors failed; do echo "$((total - errors - failed)) passed, $((errors + failed)) failed"; done
exit $status
