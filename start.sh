#!/usr/bin/env bash
# Starts FENDAFEN at http://127.0.0.1:PORT/ : the SQL Server stand-in (stubs/SqlServer), Mono's
# FastCGI server on src/ (port N+1000) and nginx in front.
#   ./start.sh [--port N] [--fresh]   installs what is missing, builds, starts; Ctrl-C stops
#   ./start.sh stop                   stops what a run started
# --fresh starts from a new database built from src/App_Data/QVTAG.sql. Logs go to .run/.
set -euo pipefail
root=$(cd "$(dirname "$0")" && pwd)
run="$root/.run"
port=8080
fresh=0

stop() {
    for f in "$run"/*.pid; do
        [ -f "$f" ] || continue
        kill "$(cat "$f")" 2>/dev/null || true
        rm -f "$f"
    done
}

if [ "${1:-}" = stop ]; then stop; exit 0; fi
while [ $# -gt 0 ]; do
    case "$1" in
        --port) port=$2; shift 2 ;;
        --fresh) fresh=1; shift ;;
        *) echo "usage: $0 [--port N] [--fresh] | stop" >&2; exit 2 ;;
    esac
done

missing=""
for pair in mono-devel:mono mono-fastcgi-server4:fastcgi-mono-server4 nginx-light:nginx; do
    command -v "${pair#*:}" >/dev/null 2>&1 || [ -x "/usr/sbin/${pair#*:}" ] || missing="$missing ${pair%%:*}"
done
if [ -n "$missing" ]; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $missing >/dev/null
fi

dotnet build "$root/src/FENDAFEN.vbproj" -nologo -v q
dotnet build "$root/stubs/SqlServer/SqlServer.vbproj" -nologo -v q
mkdir -p "$run/tmp"
stop
if [ "$fresh" = 1 ]; then rm -f "$run/QVTAG.db"; fi
trap 'stop; exit 0' INT TERM

dotnet "$root/stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll" "$run/QVTAG.db" 1433 "$root/src/App_Data/QVTAG.sql" \
    >"$run/sqlserver.log" 2>&1 &
echo $! >"$run/sqlserver.pid"

PATH="$root/stubs/vbnc:$PATH" MONO_IOMAP=all fastcgi-mono-server4 /applications=/:"$root/src" \
    /socket=tcp:127.0.0.1:$((port + 1000)) >"$run/fastcgi.log" 2>&1 &
echo $! >"$run/fastcgi.pid"

cat >"$run/nginx.conf" <<EOF
daemon off;
pid $run/nginx.pid;
error_log $run/nginx-error.log;
events {}
http {
    access_log off;
    charset utf-8;
    client_body_temp_path $run/tmp/body;
    fastcgi_temp_path $run/tmp/fastcgi;
    proxy_temp_path $run/tmp/proxy;
    uwsgi_temp_path $run/tmp/uwsgi;
    scgi_temp_path $run/tmp/scgi;
    server {
        listen 127.0.0.1:$port;
        root $root/src;
        location / {
            fastcgi_pass 127.0.0.1:$((port + 1000));
            include /etc/nginx/fastcgi_params;
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_param PATH_INFO "";
        }
    }
}
EOF
PATH="$PATH:/usr/sbin" nginx -c "$run/nginx.conf" -p "$run" &

echo "FENDAFEN: http://127.0.0.1:$port/app-mod/account/login.aspx (Ctrl-C or ./start.sh stop to stop)"
wait
