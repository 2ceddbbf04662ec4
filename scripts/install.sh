#!/usr/bin/env bash
# Installs what the build and the programs need and this machine lacks (Mono, Xvfb, ...).
need=""
command -v mono >/dev/null || need="$need mono-complete"
command -v Xvfb >/dev/null || need="$need xvfb"
[ -e /usr/lib/libgdiplus.so ] || [ -e /usr/lib/libgdiplus.so.0 ] || ls /usr/lib/*/libgdiplus.so* >/dev/null 2>&1 || need="$need libgdiplus"
dpkg-query -W -f '${Status}' imagemagick 2>/dev/null | grep -q "ok installed" || need="$need imagemagick"
ls /usr/lib/*/libsqlite3.so.0 >/dev/null 2>&1 || need="$need libsqlite3-0"
if [ -n "$need" ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $need >/dev/null
fi
