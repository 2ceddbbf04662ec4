#!/usr/bin/env bash
# The printer stand-in: where this machine has no printer, Debian's CUPS with cups-pdf gives one.
# Installs cups and printer-driver-cups-pdf when missing, starts cupsd when it isn't running and
# adds the queue "PDF" (the default printer), which writes each job as a PDF file into the
# printing user's ~/PDF. Prints "started" when it started cupsd (the caller may stop it later).
set -euo pipefail
if command -v lpstat >/dev/null && [ -n "$(lpstat -e 2>/dev/null)" ]; then exit 0; fi
if ! command -v cupsd >/dev/null || [ ! -e /usr/lib/cups/backend/cups-pdf ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq cups printer-driver-cups-pdf >/dev/null
fi
if ! lpstat -r 2>/dev/null | grep -q "is running"; then
  cupsd
  echo started
  for _ in $(seq 50); do lpstat -r 2>/dev/null | grep -q "is running" && break; sleep 0.1; done
fi
if [ -z "$(lpstat -e 2>/dev/null)" ]; then
  lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null
  lpadmin -d PDF
fi
