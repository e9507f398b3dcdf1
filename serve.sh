#!/usr/bin/env bash
# Builds the site and serves it on http://127.0.0.1:${PORT:-8080}/ through nginx and
# fastcgi-mono-server4 until stopped. Given a command, runs it once the site answers, then stops.
set -e
cd "$(dirname "$0")"
root=$PWD port=${PORT:-8080} run=$(mktemp -d)
dotnet build src/Admin.vbproj
cat > "$run/nginx.conf" <<CONF
pid $run/nginx.pid;
error_log $run/error.log;
events {}
http {
  access_log off;
  server {
    listen 127.0.0.1:$port;
    root $root/src;
    location / {
      include /etc/nginx/fastcgi_params;
      fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
      fastcgi_param PATH_INFO "";
      fastcgi_pass 127.0.0.1:$((port + 1));
    }
  }
}
CONF
trap 'kill $(jobs -p) 2>/dev/null' EXIT
PATH=$root/stubs:$PATH fastcgi-mono-server4 /applications=/:$root/src /socket=tcp:127.0.0.1:$((port + 1)) &
nginx -c "$run/nginx.conf" -g 'daemon off;' &
if [ $# = 0 ]; then wait; fi
for i in $(seq 60); do curl -sfo /dev/null "http://127.0.0.1:$port/Default.aspx" && break; sleep 1; done
"$@"
