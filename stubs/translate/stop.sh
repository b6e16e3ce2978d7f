#!/usr/bin/env bash
# Stand-in for the translation services: stops the server.py that start.sh started (by its pid file).
set -u
run="${TRANSLATE_RUN_DIR:-/tmp/stubs-translate}"
if [ -s "$run/server.pid" ]; then
  pid="$(cat "$run/server.pid")"
  kill "$pid" 2>/dev/null
  for _ in $(seq 1 50); do kill -0 "$pid" 2>/dev/null || break; sleep 0.1; done
  rm -f "$run/server.pid"
fi
