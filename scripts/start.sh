#!/usr/bin/env bash
# Builds the page, prepares its database (schema and stand-in sample rows) and serves the web root src/
# with fastcgi-mono-server4 behind nginx on 127.0.0.1:PORT (default 8080). Ctrl+C stops both servers.
set -euo pipefail
cd "$(dirname "$0")/.."
port=${PORT:-8080}
dotnet build src/App.vbproj -nologo -v q
scripts/prepare-db.sh deathentry
run=$(mktemp -d)
cat > "$run/nginx.conf" <<CONF
daemon off;
user root;
pid $run/nginx.pid;
error_log stderr;
events {}
http {
    access_log off;
    include /etc/nginx/mime.types;
    client_body_temp_path $run/body;
    fastcgi_temp_path $run/fastcgi;
    server {
        listen 127.0.0.1:$port;
        root $PWD/src;
        location ~* \.(js|png)\$ { }
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_pass unix:$run/mono.sock;
        }
    }
}
CONF
MONO_IOMAP=all fastcgi-mono-server4 /applications=/:"$PWD/src" /socket=unix:"$run/mono.sock" &
mono=$!
nginx -c "$run/nginx.conf" -p "$run" &
web=$!
trap 'kill $mono $web 2>/dev/null; wait; rm -rf "$run"' EXIT
trap 'exit 0' INT TERM
echo "Death entry page: http://127.0.0.1:$port/IP/Deathentry.aspx"
wait
