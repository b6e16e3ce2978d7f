#!/usr/bin/env bash
# Stand-in for the translation services (Google, WordReference): starts server.py on
# http://127.0.0.1:${TRANSLATE_PORT:-8089}/ in the background. Needs: python3. Stop with stop.sh.
set -euo pipefail
here="$(cd "$(dirname "$0")" && pwd)"
port="${TRANSLATE_PORT:-8089}"
run="${TRANSLATE_RUN_DIR:-/tmp/stubs-translate}"
mkdir -p "$run"
bash "$here/stop.sh"
nohup python3 "$here/server.py" --port "$port" > "$run/server.log" 2>&1 < /dev/null &
echo $! > "$run/server.pid"
for _ in $(seq 1 100); do
  grep -q "^translation stand-in on" "$run/server.log" 2>/dev/null && break
  kill -0 "$(cat "$run/server.pid")" 2>/dev/null || { cat "$run/server.log" >&2; exit 1; }
  sleep 0.1
done
echo "translation stand-in: http://127.0.0.1:$port/ (pid $(cat "$run/server.pid"), log $run/server.log)"
