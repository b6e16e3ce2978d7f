#!/usr/bin/env bash
# Stand-in for the SMTP server of the mail dialogs: starts server.py (Debian's python3-aiosmtpd)
# on 127.0.0.1:${SMTP_PORT:-2525} in the background; every message received is written to
# ${SMTP_MAIL_DIR:-/tmp/stubs-smtp/mail}/<n>.eml. STARTTLS is offered with ../cert.sh's
# certificate (trusted by Mono), so the dialogs work with their "SSL" box checked or not.
# Needs: python3-aiosmtpd, openssl, mono-devel (cert-sync). Stop with stop.sh.
set -euo pipefail
here="$(cd "$(dirname "$0")" && pwd)"
port="${SMTP_PORT:-2525}"
run="${SMTP_RUN_DIR:-/tmp/stubs-smtp}"
mail="${SMTP_MAIL_DIR:-$run/mail}"
mkdir -p "$run" "$mail"
bash "$here/../cert.sh"
cert="${STUBS_CERT_DIR:-/tmp/stubs-cert}"
bash "$here/stop.sh"
# Debian's python3, the one python3-aiosmtpd is installed for.
nohup /usr/bin/python3 "$here/server.py" --port "$port" --dir "$mail" \
  --cert "$cert/cert.pem" --key "$cert/key.pem" > "$run/server.log" 2>&1 < /dev/null &
echo $! > "$run/server.pid"
for _ in $(seq 1 100); do
  grep -q "^SMTP stand-in on" "$run/server.log" 2>/dev/null && break
  kill -0 "$(cat "$run/server.pid")" 2>/dev/null || { cat "$run/server.log" >&2; exit 1; }
  sleep 0.1
done
echo "SMTP stand-in: 127.0.0.1:$port (pid $(cat "$run/server.pid"), mail in $mail, log $run/server.log)"
