#!/bin/bash
# Serves the web application in ROOT (web.config, bin/, App_Data/) on 127.0.0.1:PORT through
# nginx and fastcgi-mono-server4 (on PORT+1), until it is stopped or either server exits.
# Usage: host/serve.sh PORT ROOT
set -e
port=$1
root=$(cd "$2" && pwd)
run=$(mktemp -d)
# nginx's workers, which drop root, keep request bodies and large responses in here.
chmod 755 "$run"
sed -e "s#@RUN@#$run#g" -e "s#@ROOT@#$root#g" -e "s#@PORT@#$port#g" -e "s#@FASTCGI_PORT@#$((port + 1))#g" \
    "$(dirname "$0")/nginx.conf" > "$run/nginx.conf"
fastcgi-mono-server4 /applications=/:"$root" /socket=tcp:127.0.0.1:$((port + 1)) > "$run/fastcgi.log" 2>&1 &
fastcgi=$!
nginx -c "$run/nginx.conf" &
web=$!
trap 'kill $fastcgi $web 2>/dev/null; wait; rm -rf "$run"' EXIT
trap 'exit 0' INT TERM
# Either server exiting, as nginx does when PORT is taken, stops the other.
wait -n
