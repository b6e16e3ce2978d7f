#!/usr/bin/env bash
# Builds the two programs, their library and the tests, then runs the tests under Mono and Xvfb,
# with the stand-ins of stubs/ (web site, SMTP, translation, printer) running on 127.0.0.1 meanwhile.
set -euo pipefail
cd "$(dirname "$0")"
root="$PWD"
dotnet build Build.sln -nologo -v q -clp:ErrorsOnly
stubs="website smtp translate printer"
for s in $stubs; do bash "stubs/$s/start.sh" >/dev/null; done
trap 'for s in $stubs; do bash "$root/stubs/$s/stop.sh" >/dev/null 2>&1 || true; done' EXIT
cd tests/bin/Debug
run_tests() {
  # The runner's folder is the programs' start folder under the tests (their data lands there): a fresh copy each run.
  local runner
  runner="$(mktemp -d)"
  cp -r "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/." "$runner/"
  rm -f results.xml
  # A temporary folder of this run's own (the programs' single-instance lock lies there)
  # and a home folder of its own, so that a user's ~/MessagesEditor or ~/MultiPassWord is not used.
  TMPDIR="$(mktemp -d)" HOME="$(mktemp -d)" MONO_IOMAP=all xvfb-run -a -s "-screen 0 1280x1024x24" \
    timeout -k 30 1200 mono "$runner/xunit.console.exe" Tests.dll -parallel none -noshadow -xml results.xml
}
status=0
run_tests || status=$?
# Mono itself at times aborts in libgdiplus while freeing a font (a double free in fontconfig) and then hangs:
# the time limit ends it, and a run that ended with no report is made once more.
if [ ! -f results.xml ]; then status=0; run_tests || status=$?; fi
# The closing line: counts read from the runner's report.
python3 - <<'PY'
import xml.etree.ElementTree as ET
a = ET.parse("results.xml").getroot().find("assembly")
print(f"{int(a.get('passed'))} passed, {int(a.get('failed')) + int(a.get('errors', 0))} failed, {int(a.get('skipped'))} skipped")
PY
exit $status
