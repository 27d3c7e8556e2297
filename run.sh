#!/bin/bash
# Builds the site and serves it at http://127.0.0.1:$PORT/ (default 8080) until stopped.
# Usage: ./run.sh [extra.sql ...]  (scripts run after src/App_Data/db9261.sql)
set -e
cd "$(dirname "$0")"
root=$PWD
scripts=("$root/src/App_Data/db9261.sql")
for f in "$@"; do scripts+=("$(realpath "$f")"); done
PORT=${PORT:-8080}
FASTCGI_PORT=${FASTCGI_PORT:-9000}
run=$(mktemp -d)
trap 'kill $(jobs -p) 2>/dev/null; wait; rm -rf "$run"' EXIT
trap 'exit 0' INT TERM
dotnet build src/test.vbproj -nologo -v q
dotnet build stubs/SqlServer/SqlServer.vbproj -nologo -v q -o "$run/sqlserver"
dotnet "$run/sqlserver/SqlServer.dll" "${scripts[@]}" &
until (exec 3<>/dev/tcp/127.0.0.1/1433) 2>/dev/null; do sleep 0.2; kill -0 $! || exit 1; done
PATH="$root/stubs:$PATH" fastcgi-mono-server4 /applications=/:"$root/src" /socket=tcp:127.0.0.1:$FASTCGI_PORT &
until (exec 3<>/dev/tcp/127.0.0.1/$FASTCGI_PORT) 2>/dev/null; do sleep 0.2; kill -0 $! || exit 1; done
cat > "$run/nginx.conf" <<CONF
daemon off; user root; pid $run/nginx.pid; error_log $run/error.log;
events {}
http {
  access_log off;
  client_body_temp_path $run/body; fastcgi_temp_path $run/fastcgi; proxy_temp_path $run/proxy;
  uwsgi_temp_path $run/uwsgi; scgi_temp_path $run/scgi;
  server {
    listen 127.0.0.1:$PORT;
    root $root/src;
    location / {
      fastcgi_pass 127.0.0.1:$FASTCGI_PORT;
      include /etc/nginx/fastcgi_params;
      fastcgi_param PATH_INFO "";
      fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
    }
  }
}
CONF
nginx -c "$run/nginx.conf" &
echo "Site: http://127.0.0.1:$PORT/index.aspx"
wait
