#!/usr/bin/env bash
# Installs what is missing, builds every project and runs every test under Xvfb.
set -euo pipefail
cd "$(dirname "$0")/.."
bash scripts/install.sh
# The print test needs a printer: where the machine has none, the PDF printer of
# start-printer.sh (its cupsd is stopped at the end when it was started here).
cups=$(bash scripts/start-printer.sh) || echo "no printer: the print test will fail"
xvfb=""
trap '[ -z "$xvfb" ] || kill $xvfb 2>/dev/null; [ -z "$cups" ] || kill $(pgrep -x cupsd) 2>/dev/null || true' EXIT
dotnet build ValdeRix.sln -nologo -v q
export MONO_IOMAP=all
if [ -z "${DISPLAY:-}" ]; then
  d=97
  while [ -e /tmp/.X11-unix/X$d ] || [ -e /tmp/.X$d-lock ]; do d=$((d + 1)); done
  Xvfb :$d -screen 0 1280x1024x24 >/dev/null 2>&1 &
  xvfb=$!
  export DISPLAY=:$d
  for i in $(seq 50); do [ -e /tmp/.X11-unix/X$d ] && break; sleep 0.2; done
fi
# The stand-in programs the code starts (stubs/hosts: explorer.exe, jdo.exe, IExplore.exe) come
# first on PATH, as in start-valderix.sh.
export PATH="$PWD/stubs/hosts:$PATH"
# The runner sits beside the tests, so Application.StartupPath (where the program keeps its files)
# is the tests' own folder.
cd tests/bin/Debug/net48
cp -r ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/. .
mono xunit.console.exe Tests.dll -parallel none | tee xunit.log
read -r t e f k < <(sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' xunit.log)
echo "$((t - e - f - k)) passed, $((e + f)) failed, $k skipped"
