#!/usr/bin/env bash
# Stand-in for a printer (a device): runs Debian's cupsd with a cups-pdf queue "PDF" as the default
# printer, so that the print preview has a printer to lay its pages out for, and a print is written
# as a PDF in $run/PDF (cups-pdf's "Out", where a test reads it). A scheduler that already runs is used as it is.
# Needs: cups, printer-driver-cups-pdf. Stop with stop.sh.
set -euo pipefail
run="${PRINTER_RUN_DIR:-/tmp/stubs-printer}"
mkdir -p "$run"
if ! lpstat -r 2>/dev/null | grep -q "scheduler is running"; then
  nohup cupsd -f > "$run/cupsd.log" 2>&1 < /dev/null &
  echo $! > "$run/cupsd.pid"
  for _ in $(seq 1 100); do
    lpstat -r 2>/dev/null | grep -q "scheduler is running" && break
    kill -0 "$(cat "$run/cupsd.pid")" 2>/dev/null || { cat "$run/cupsd.log" >&2; exit 1; }
    sleep 0.1
  done
fi
lpadmin -p PDF -v cups-pdf:/ -E -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null
lpadmin -d PDF
sed -i "s|^#\{0,1\}Out .*|Out $run/PDF|" /etc/cups/cups-pdf.conf
echo "printer stand-in: cupsd, default printer PDF (cups-pdf, files in $run/PDF)"
