#!/usr/bin/env bash
# Builds, starts, stops and tests the PO approval page on this machine.
#   bash run.sh install   Debian packages the build and the site need (as root)
#   bash run.sh start     build, load the sample data, serve the site on loopback and print the sign-in URL
#   bash run.sh test      start, then build and run the tests against the site
#   bash run.sh stop      stop the site and the database
set -euo pipefail
ROOT=$(cd "$(dirname "$0")" && pwd)
RUN=$ROOT/.run
PORT=${PORT:-8080}
FASTCGI_PORT=${FASTCGI_PORT:-9000}
URL=http://127.0.0.1:$PORT

install() {
    apt-get update
    DEBIAN_FRONTEND=noninteractive apt-get install -y mono-fastcgi-server4 libmono-system-web-extensions4.0-cil \
        nginx-light postgresql binutils-mingw-w64-x86-64 curl chromium chromium-driver
    service nginx stop >/dev/null 2>&1 || true
}

database() {
    [ -d /etc/postgresql/15/main ] || pg_createcluster 15 main
    pg_ctlcluster 15 main status >/dev/null 2>&1 || pg_ctlcluster 15 main start
    runuser -u postgres -- psql -q -tc "SELECT 1 FROM pg_roles WHERE rolname = 'pharmacystore'" | grep -q 1 ||
        runuser -u postgres -- psql -q -c "CREATE ROLE pharmacystore LOGIN PASSWORD 'pharmacystore'"
    runuser -u postgres -- psql -q -tc "SELECT 1 FROM pg_database WHERE datname = 'pharmacystore'" | grep -q 1 ||
        runuser -u postgres -- createdb -O pharmacystore pharmacystore
    PGPASSWORD=pharmacystore PGOPTIONS=--client-min-messages=warning psql -q -h 127.0.0.1 -U pharmacystore -d pharmacystore -v ON_ERROR_STOP=1 \
        -f "$ROOT/db/schema.sql" -f "$ROOT/db/sample.sql"
}

start() {
    dotnet build "$ROOT/src/App.vbproj" -nologo -v:q
    database
    stop_site
    mkdir -p "$RUN/tmp"
    cat > "$RUN/nginx.conf" <<CONF
worker_processes 1;
pid $RUN/nginx.pid;
error_log $RUN/nginx-error.log;
events { worker_connections 64; }
http {
    access_log $RUN/nginx-access.log;
    client_body_temp_path $RUN/tmp;
    fastcgi_temp_path $RUN/tmp;
    server {
        listen 127.0.0.1:$PORT;
        root $ROOT/site;
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_param PATH_INFO "";
            fastcgi_pass 127.0.0.1:$FASTCGI_PORT;
        }
    }
}
CONF
    nohup fastcgi-mono-server4 /applications=/:"$ROOT/site" /socket=tcp:127.0.0.1:$FASTCGI_PORT \
        > "$RUN/fastcgi.log" 2>&1 &
    echo $! > "$RUN/fastcgi.pid"
    nginx -c "$RUN/nginx.conf"
    for _ in $(seq 60); do
        curl -sf -o /dev/null "$URL/Login.aspx" && break
        sleep 1
    done
    curl -sf -o /dev/null "$URL/Login.aspx"
    echo "Sign in: $URL/Login.aspx?UserCode=U01&UserName=Anil%20Kumar&HoCode=H1&StoreCounter=1"
}

stop_site() {
    [ -f "$RUN/nginx.pid" ] && nginx -c "$RUN/nginx.conf" -s stop 2>/dev/null || true
    [ -f "$RUN/fastcgi.pid" ] && kill "$(cat "$RUN/fastcgi.pid")" 2>/dev/null || true
    rm -f "$RUN/nginx.pid" "$RUN/fastcgi.pid"
}

case "${1:-}" in
    install) install ;;
    start) start ;;
    test)
        start
        dotnet build "$ROOT/tests/Tests.vbproj" -nologo -v:q
        packages=$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')
        SITE_URL=$URL mono "$packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe" \
            "$ROOT/tests/bin/Tests.dll" | tee "$RUN/tests.log"
        rc=${PIPESTATUS[0]}
        # xunit's summary as the plain 'N passed, N failed' line
        awk -F'[:,] *' '/Total:/ { print $2 - $4 - $6 - $8 " passed, " $4 + $6 " failed, " $8 " skipped" }' "$RUN/tests.log"
        exit "$rc" ;;
    stop) stop_site; pg_ctlcluster 15 main stop 2>/dev/null || true ;;
    *) sed -n '2,7p' "$0"; exit 2 ;;
esac
