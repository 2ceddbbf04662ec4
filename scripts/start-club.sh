#!/usr/bin/env bash
# Starts the club web service stand-in (stubs/ClubServer) on 127.0.0.1 in the foreground.
# Usage: bash scripts/start-club.sh [port] [data folder]   (defaults: 8731, stubs/ClubServer/data)
set -euo pipefail
cd "$(dirname "$0")/.."
bash scripts/install.sh
exe=stubs/ClubServer/bin/Debug/net48/ClubServer.exe
[ -e "$exe" ] || dotnet build stubs/ClubServer/ClubServer.csproj -nologo -v q
exec mono "$exe" "${1:-8731}" "${2:-$PWD/stubs/ClubServer/data}"
