#!/usr/bin/env bash
# Stand-in for the product web site: stops the nginx that start.sh started (by its pid file).
set -u
run="${WEBSITE_RUN_DIR:-/tmp/stubs-website}"
if [ -s "$run/nginx.pid" ]; then
  pid="$(cat "$run/nginx.pid")"
  kill -QUIT "$pid" 2>/dev/null
  for _ in $(seq 1 50); do kill -0 "$pid" 2>/dev/null || break; sleep 0.1; done
  rm -f "$run/nginx.pid"
fi
