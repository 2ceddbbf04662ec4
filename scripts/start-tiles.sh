#!/usr/bin/env bash
# Starts the map tile service stand-in (stubs/TileServer) on 127.0.0.1, port $1 (default 8732),
# the address ValdeRix's My.Settings name. Runs in the foreground; Ctrl+C ends it.
set -euo pipefail
cd "$(dirname "$0")/.."
bash scripts/install.sh
exe=stubs/TileServer/bin/Debug/net48/TileServer.exe
[ -e "$exe" ] || dotnet build stubs/TileServer/TileServer.csproj -nologo -v q
exec mono "$exe" "${1:-8732}"
