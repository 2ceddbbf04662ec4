#!/usr/bin/env bash
# Runs AutoUpdate against the club stand-in: starts the stand-in on port 8731 unless it already
# answers there, and Xvfb where no DISPLAY is set (both are left running for the ValdeRix that
# AutoUpdate starts; their pids are printed), then AutoUpdate from the build output folder.
set -euo pipefail
cd "$(dirname "$0")/.."
bash scripts/install.sh
out=ValdeRix/bin/Debug/net48
[ -e $out/AutoUpdate.exe ] && [ -e stubs/ClubServer/bin/Debug/net48/ClubServer.exe ] || dotnet build ValdeRix.sln -nologo -v q
if ! (exec 3<>/dev/tcp/127.0.0.1/8731) 2>/dev/null; then
  bash scripts/start-club.sh 8731 >/tmp/club-stand-in.log 2>&1 &
  echo "club stand-in started (pid $!), log /tmp/club-stand-in.log"
  for _ in $(seq 50); do (exec 3<>/dev/tcp/127.0.0.1/8731) 2>/dev/null && break; sleep 0.2; done
fi
if ! (exec 3<>/dev/tcp/127.0.0.1/8732) 2>/dev/null; then
  bash scripts/start-tiles.sh 8732 >/tmp/tile-stand-in.log 2>&1 &
  echo "tile stand-in started (pid $!), log /tmp/tile-stand-in.log"
fi
export PATH="$PWD/stubs/hosts:$PATH"
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :99 -screen 0 1280x1024x24 >/dev/null 2>&1 &
  echo "Xvfb started on :99 (pid $!)"
  export DISPLAY=:99
  sleep 1
fi
export MONO_IOMAP=all
cd $out
mono AutoUpdate.exe
