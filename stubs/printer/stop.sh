#!/usr/bin/env bash
# Stand-in for a printer: stops the cupsd that start.sh started (by its pid file).
set -u
run="${PRINTER_RUN_DIR:-/tmp/stubs-printer}"
if [ -s "$run/cupsd.pid" ]; then
  pid="$(cat "$run/cupsd.pid")"
  kill "$pid" 2>/dev/null
  for _ in $(seq 1 50); do kill -0 "$pid" 2>/dev/null || break; sleep 0.1; done
  rm -f "$run/cupsd.pid"
fi
