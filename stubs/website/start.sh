#!/usr/bin/env bash
# Stand-in for the product web site (https:// + message 100 of the language file + a path):
# serves the static pages beside this script over HTTPS on 127.0.0.1 with Debian's nginx, with the
# self-signed certificate for 127.0.0.1 / localhost that ../cert.sh makes and has Mono trust.
# Point the programs at it with message 100 = "127.0.0.1:8443" (the port is $WEBSITE_PORT).
# MessagesEditor/release.html and MultiPassWord/release.html hold the version alone (1.1.0, above
# the programs' 1.0.0), with no comment: the release check (DialogCheckRelease.RetrieveString)
# takes the whole body as the version unless it starts with "<!", and its other way (a WebBrowser)
# loads nothing under Mono.
# Needs: nginx, openssl, mono-devel (cert-sync). Stop with stop.sh.
set -euo pipefail
here="$(cd "$(dirname "$0")" && pwd)"
port="${WEBSITE_PORT:-8443}"
run="${WEBSITE_RUN_DIR:-/tmp/stubs-website}"
mkdir -p "$run"

# 1. The certificate for 127.0.0.1 / localhost, trusted by the system and by Mono.
bash "$here/../cert.sh"
cert="${STUBS_CERT_DIR:-/tmp/stubs-cert}"

# 2. The nginx configuration: everything (pid, logs, temp files) under $run.
user_line=""
[ "$(id -u)" = 0 ] && user_line="user root;"
cat > "$run/nginx.conf" <<EOF
# Stand-in for the product web site: written by stubs/website/start.sh.
$user_line
worker_processes 1;
pid $run/nginx.pid;
error_log $run/error.log;
events { worker_connections 64; }
http {
    include /etc/nginx/mime.types;
    default_type application/octet-stream;
    access_log $run/access.log;
    client_body_temp_path $run/client_body;
    proxy_temp_path $run/proxy;
    fastcgi_temp_path $run/fastcgi;
    uwsgi_temp_path $run/uwsgi;
    scgi_temp_path $run/scgi;
    server {
        listen 127.0.0.1:$port ssl;
        server_name 127.0.0.1 localhost;
        ssl_certificate $cert/cert.pem;
        ssl_certificate_key $cert/key.pem;
        root $here;
        index index.html;
    }
}
EOF

# 3. Start: nginx binds the port, then goes to the background by itself.
#    One still running from an earlier start is stopped first.
if [ -s "$run/nginx.pid" ] && kill -0 "$(cat "$run/nginx.pid")" 2>/dev/null; then
  nginx -p "$run" -e "$run/error.log" -c "$run/nginx.conf" -s quit || true
  sleep 1
fi
nginx -p "$run" -e "$run/error.log" -c "$run/nginx.conf"
echo "web site stand-in: https://127.0.0.1:$port/ (root $here, pid $(cat "$run/nginx.pid"), logs in $run)"
