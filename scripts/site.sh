#!/usr/bin/env bash
# Builds Care Desk and serves it: PostgreSQL with the sample data, fastcgi-mono-server4 behind nginx.
#   scripts/site.sh start   serves http://127.0.0.1:$WEB_PORT/Login.aspx until stopped
#   scripts/site.sh test    serves it in the background, runs the tests, stops it
set -euo pipefail
cd "$(dirname "$0")/.."
ROOT=$PWD RUN=$PWD/.run
WEB_PORT=${WEB_PORT:-8080} FCGI_PORT=${FCGI_PORT:-9000}
DB_PORT=5433 # as in src/web.config's connection string

packages="mono-fastcgi-server4 libmono-system-web-extensions4.0-cil mono-mcs nginx-light postgresql libjs-jquery"
dpkg -s $packages > /dev/null 2>&1 || { apt-get update && DEBIAN_FRONTEND=noninteractive apt-get install -y $packages; }

dotnet build src/App.vbproj
mkdir -p src/Scripts src/App_Data "$RUN"
cp /usr/share/javascript/jquery/jquery.min.js src/Scripts/

pg="$(ls -d /usr/lib/postgresql/*/bin | tail -n 1)"
stop() {
    kill $(jobs -p) 2> /dev/null || true
    su postgres -c "$pg/pg_ctl -D '$RUN/pg' -m fast stop" > /dev/null 2>&1 || true
}
trap stop EXIT
rm -rf "$RUN/pg" && mkdir "$RUN/pg" && chown postgres "$RUN/pg"
su postgres -c "$pg/initdb -D '$RUN/pg' -U postgres --auth=trust" > "$RUN/initdb.log"
su postgres -c "$pg/pg_ctl -D '$RUN/pg' -l '$RUN/pg/server.log' -w -o '-p $DB_PORT -k /tmp -c listen_addresses=127.0.0.1' start"
export PGHOST=127.0.0.1 PGPORT=$DB_PORT PGUSER=postgres PGDATABASE=caredesk
createdb caredesk
psql -q -v ON_ERROR_STOP=1 -f db/schema.sql -f db/sample.sql

cat > "$RUN/nginx.conf" <<CONF
pid $RUN/nginx.pid;
error_log $RUN/nginx.log;
events {}
http {
    access_log off;
    server {
        listen 127.0.0.1:$WEB_PORT;
        root $ROOT/src;
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_pass 127.0.0.1:$FCGI_PORT;
        }
    }
}
CONF
fastcgi-mono-server4 /applications=/:"$ROOT/src" /socket=tcp:127.0.0.1:$FCGI_PORT > "$RUN/mono.log" 2>&1 &
nginx -c "$RUN/nginx.conf" -g 'daemon off;' &
for _ in $(seq 120); do
    curl -sf -o /dev/null "http://127.0.0.1:$WEB_PORT/Login.aspx" && break
    sleep 1
done
echo "Care Desk: http://127.0.0.1:$WEB_PORT/Login.aspx"

if [ "${1:-start}" = test ]; then
    CAREDESK_URL="http://127.0.0.1:$WEB_PORT/" CAREDESK_LOG="$ROOT/src/App_Data/CareDesk.log" dotnet test tests/CareDesk.Tests
else
    wait
fi
