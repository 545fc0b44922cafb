#!/bin/bash
# Builds the site and serves it: fastcgi-mono-server4 runs src/ on a loopback port, and nginx
# listens on 127.0.0.1:${PORT:-8080} in the foreground and hands each request on to it.
set -e
root=$(cd "$(dirname "$0")" && pwd)
port=${PORT:-8080}
fastcgi=$((port + 1))
dotnet build "$root/src"
tmp=$(mktemp -d)
PATH="$root/stubs:$PATH" fastcgi-mono-server4 /applications=/:"$root/src" /socket=tcp:127.0.0.1:$fastcgi &
server=$!
trap 'kill $server; rm -rf "$tmp"' EXIT
cat >"$tmp/nginx.conf" <<CONF
daemon off;
pid $tmp/nginx.pid;
error_log stderr;
events {}
http {
    access_log off;
    client_body_temp_path $tmp/body;
    fastcgi_temp_path $tmp/fastcgi;
    server {
        listen 127.0.0.1:$port;
        root $root/src;
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_pass 127.0.0.1:$fastcgi;
        }
    }
}
CONF
echo "http://127.0.0.1:$port/validarvb"
nginx -p "$tmp" -c "$tmp/nginx.conf"
