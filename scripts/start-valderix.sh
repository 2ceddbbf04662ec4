#!/usr/bin/env bash
# Starts ValdeRix (modMain.Main runs the mapper, frmMain). Builds it when it isn't built, starts
# the stand-ins it needs that aren't running (the map tile service of stubs/TileServer, the club
# web service of stubs/ClubServer, the PDF
# printer of scripts/start-printer.sh), Xvfb where no DISPLAY is set, and runs ValdeRix.exe with
# MONO_IOMAP=all and the stand-in host programs of stubs/hosts (IExplore.exe) first on PATH.
# What it started is stopped when ValdeRix ends.
set -euo pipefail
cd "$(dirname "$0")/.."
root=$PWD
bash scripts/install.sh
exe=ValdeRix/bin/Debug/net48/ValdeRix.exe
[ -e "$exe" ] || dotnet build ValdeRix.sln -nologo -v q
[ -e stubs/TileServer/bin/Debug/net48/TileServer.exe ] || dotnet build stubs/TileServer/TileServer.csproj -nologo -v q
pids=()
cups=""
stop() {
  for p in "${pids[@]}"; do kill "$p" 2>/dev/null || true; done
  if [ -n "$cups" ]; then
    # Jobs still queued are written out first (10 s at most).
    for _ in $(seq 100); do [ -z "$(lpstat -o 2>/dev/null)" ] && break; sleep 0.1; done
    kill "$(pgrep -x cupsd)" 2>/dev/null || true
  fi
}
trap stop EXIT
if ! (exec 3<>/dev/tcp/127.0.0.1/8732) 2>/dev/null; then
  mono stubs/TileServer/bin/Debug/net48/TileServer.exe 8732 & pids+=($!)
fi
if ! (exec 3<>/dev/tcp/127.0.0.1/8731) 2>/dev/null; then
  bash scripts/start-club.sh 8731 & pids+=($!)
fi
cups=$(bash scripts/start-printer.sh)
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :77 -screen 0 1280x1024x24 >/dev/null 2>&1 & pids+=($!)
  export DISPLAY=:77
  sleep 1
fi
export MONO_IOMAP=all
export PATH="$root/stubs/hosts:$PATH"
cd "$(dirname "$exe")"
mono ValdeRix.exe "$@"
