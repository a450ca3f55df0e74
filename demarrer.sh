#!/bin/bash
# Starts FENVITEC under Mono, after `dotnet build FENVITEC.slnx`. Puts the default data.ini in the
# shared data folder when there is none there yet (the program never creates it), builds the
# stand-in modem-line shim for the serial port, and uses the display in DISPLAY, or an Xvfb one.
cd "$(dirname "$0")"
donnees="/usr/share/NORNEREN Instruments/LLX200"
if [ ! -f "$donnees/data.ini" ]; then
  mkdir -p "$donnees/releves"
  cp FENVITEC/data.ini "$donnees/data.ini"
fi
[ -f stubs/Instrument/modemlines.so ] || gcc -shared -fPIC -o stubs/Instrument/modemlines.so stubs/Instrument/modemlines.c -ldl
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :98 -screen 0 1280x1024x24 >/dev/null 2>&1 &
  export DISPLAY=:98
  sleep 1
fi
# Printing goes through CUPS: its PDF back end (output in ~/PDF) stands in for a printer.
if ! command -v cupsd >/dev/null || [ ! -f /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq cups printer-driver-cups-pdf >/dev/null
fi
lpstat -r | grep -q "scheduler is running" || cupsd
for i in $(seq 20); do lpstat -r | grep -q "scheduler is running" && break; sleep 0.5; done
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -v cups-pdf:/ -E -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null
lpadmin -d PDF
# The exported values file is opened with the desktop's own program.
command -v xdg-open >/dev/null || DEBIAN_FRONTEND=noninteractive apt-get install -y -qq xdg-utils >/dev/null

export MONO_IOMAP=all LANG=fr_FR.UTF-8 LD_PRELOAD="$PWD/stubs/Instrument/modemlines.so"
exec mono FENVITEC/bin/Debug/net48/FENVITEC.exe "$@"
