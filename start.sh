#!/bin/bash
# Starts the Birth Entry site: builds App into site/bin, starts PostgreSQL (db/start-db.sh),
# fastcgi-mono-server4 on 127.0.0.1:9009 and nginx on 127.0.0.1:8089, and prints the page URL.
#   ./start.sh        start (restarts what a previous start left running)
#   ./start.sh stop   stop what it started (by PID files; PostgreSQL too)
set -e
ROOT="$(cd "$(dirname "$0")" && pwd)"
SITE="$ROOT/site"
NGX=/tmp/birthentry-nginx
MONO_RUN=/tmp/birthentry-mono
URL=http://127.0.0.1:8089/IP/BirthEntry.aspx

stop_pid() {  # stop_pid FILE: end the process whose id FILE holds, and wait for it
    local pid
    [ -f "$1" ] && pid="$(cat "$1")" || return 0
    if [ -n "$pid" ] && kill "$pid" 2>/dev/null; then
        for _ in $(seq 50); do kill -0 "$pid" 2>/dev/null || break; sleep 0.2; done
        kill -9 "$pid" 2>/dev/null || true
    fi
    rm -f "$1"
}

stop_site() {
    stop_pid "$NGX/nginx.pid"
    stop_pid "$MONO_RUN/fastcgi.pid"
}

if [ "$1" = "stop" ]; then
    stop_site
    if [ -f /tmp/birthentry-pg/data/postmaster.pid ]; then
        runuser -u postgres -- /usr/lib/postgresql/15/bin/pg_ctl -D /tmp/birthentry-pg/data -m fast -w stop
    fi
    echo "stopped"
    exit 0
fi

# Tools: installed only when missing (nodejs/npm and the dotnet SDK are on the machine).
missing=""
for p in mono-complete mono-fastcgi-server4 nginx postgresql; do
    dpkg -s "$p" >/dev/null 2>&1 || missing="$missing $p"
done
if [ -n "$missing" ]; then
    apt-get update
    DEBIAN_FRONTEND=noninteractive apt-get install -y $missing
fi

stop_site

# Client libraries from npm, put where the page's head links them (relative to /IP/).
cd "$ROOT"
npm install --no-audit --no-fund
mkdir -p site/js site/jqueryui/js site/CSS
cp node_modules/jquery/dist/jquery.min.js site/js/jquery.js
cp node_modules/jquery-datetimepicker/build/jquery.datetimepicker.full.min.js site/jqueryui/js/jquery.datetimepicker.js
cp node_modules/jquery-datetimepicker/build/jquery.datetimepicker.min.css site/CSS/jquery.datetimepicker.css
# The search-box stand-in (stubs/SearchBox.js), linked by the head after BirthEntry.js.
cp stubs/SearchBox.js site/js/SearchBox.js

# Build App (and the library with Npgsql) into site/bin.
dotnet build src/App.vbproj -p:OutputPath="$SITE/bin/"

bash db/start-db.sh
mkdir -p /tmp/birthentry-log "$MONO_RUN"

MONO_IOMAP=all nohup fastcgi-mono-server4 /applications=/:"$SITE" /socket=tcp:127.0.0.1:9009 \
    >"$MONO_RUN/fastcgi.log" 2>&1 &
echo $! >"$MONO_RUN/fastcgi.pid"

mkdir -p "$NGX"
cat >"$NGX/nginx.conf" <<EOF
$( [ "$(id -u)" = 0 ] && echo "user root;" )
worker_processes 1;
pid $NGX/nginx.pid;
error_log $NGX/error.log;
events { worker_connections 256; }
http {
    include /etc/nginx/mime.types;
    access_log $NGX/access.log;
    client_body_temp_path $NGX/client_body;
    proxy_temp_path $NGX/proxy;
    fastcgi_temp_path $NGX/fastcgi;
    uwsgi_temp_path $NGX/uwsgi;
    scgi_temp_path $NGX/scgi;
    server {
        listen 127.0.0.1:8089;
        root $SITE;
        location ~ ^/(js|Img|jqueryui|CSS)/ { }
        location ^~ /bin/ { return 404; }
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_pass 127.0.0.1:9009;
        }
    }
}
EOF
nginx -p "$NGX" -e "$NGX/error.log" -c "$NGX/nginx.conf"

# Wait until the page answers (the first request loads the application).
for _ in $(seq 120); do
    code="$(curl -s -o /dev/null -w '%{http_code}' "$URL" || true)"
    case "$code" in
        200|302) echo "Birth Entry: $URL"; exit 0 ;;
    esac
    sleep 1
done
echo "The page did not answer (last HTTP status: $code); see $MONO_RUN/fastcgi.log and $NGX/error.log" >&2
exit 1
