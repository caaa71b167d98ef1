#!/usr/bin/env bash
# Starts the Rate Editing site on this machine: installs what it needs, builds it, starts
# PostgreSQL with src/schema.sql, then fastcgi-mono-server4 behind nginx on 127.0.0.1:$PORT.
# Run as root. Prints the sign-in URL.
set -euo pipefail
cd "$(dirname "$0")"
SITE=$PWD/src RUN=$PWD/.run
PORT=${PORT:-8080} FCGI_PORT=${FCGI_PORT:-9090}
export DOTNET_CLI_TELEMETRY_OPTOUT=1 DOTNET_NOLOGO=1

PACKAGES="mono-devel mono-fastcgi-server4 nginx-light postgresql binutils-mingw-w64-x86-64"
dpkg -s $PACKAGES >/dev/null 2>&1 || { apt-get update && DEBIAN_FRONTEND=noninteractive apt-get install -y $PACKAGES; }

# The scripts the page links, from npm.
npm ci --no-audit --no-fund >/dev/null
mkdir -p "$SITE/jqueryui/js"
cp node_modules/jquery/jquery.js "$SITE/jqueryui/js/jquery-1.9.1.js"
cp node_modules/datatables/media/js/jquery.dataTables.js "$SITE/jqueryui/js/"

dotnet build src/App.vbproj -nologo -v q
dotnet build stubs/SignInStub.vbproj -nologo -v q

# PostgreSQL: the first cluster, a role and database for the site, the schema.
read -r PG_VERSION PG_CLUSTER < <(pg_lsclusters -h | awk 'NR == 1 { print $1, $2 }')
pg_ctlcluster "$PG_VERSION" "$PG_CLUSTER" start 2>/dev/null || true
psql_admin() { su postgres -c "psql -v ON_ERROR_STOP=1 -qtAc \"$1\""; }
[ "$(psql_admin "SELECT 1 FROM pg_roles WHERE rolname = 'rateediting'")" = 1 ] ||
    psql_admin "CREATE ROLE rateediting LOGIN PASSWORD 'rateediting'"
[ "$(psql_admin "SELECT 1 FROM pg_database WHERE datname = 'rateediting'")" = 1 ] ||
    psql_admin "CREATE DATABASE rateediting OWNER rateediting"
PGPASSWORD=rateediting PGOPTIONS="-c client_min_messages=warning" psql -q -v ON_ERROR_STOP=1 -h localhost -U rateediting -d rateediting -f src/schema.sql

# The site: stop an earlier run, then fastcgi-mono-server4 and nginx in front of it.
mkdir -p "$RUN"
for pidfile in "$RUN/fastcgi.pid" "$RUN/nginx.pid"; do
    [ -f "$pidfile" ] && kill "$(cat "$pidfile")" 2>/dev/null || true
    rm -f "$pidfile"
done
sleep 1
nohup fastcgi-mono-server4 --applications=/:"$SITE" --socket=tcp:127.0.0.1:$FCGI_PORT \
    >"$RUN/fastcgi.log" 2>&1 &
echo $! >"$RUN/fastcgi.pid"
cat >"$RUN/nginx.conf" <<CONF
worker_processes 1;
pid $RUN/nginx.pid;
error_log $RUN/nginx-error.log;
events { worker_connections 64; }
http {
    access_log off;
    client_body_temp_path $RUN/body;
    server {
        listen 127.0.0.1:$PORT;
        root $SITE;
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_pass 127.0.0.1:$FCGI_PORT;
        }
    }
}
CONF
nginx -c "$RUN/nginx.conf"

# The first request starts the application.
for _ in $(seq 60); do
    curl -sf -o /dev/null "http://127.0.0.1:$PORT/Login.aspx" && break
    sleep 1
done
curl -sf -o /dev/null "http://127.0.0.1:$PORT/Login.aspx"
echo "Sign in at http://127.0.0.1:$PORT/Login.aspx"
