#!/usr/bin/env bash
# Stand-in printers (a device): starts Debian's cupsd when it is not running and adds three raw
# CUPS queues on a socket:// address of 127.0.0.1 that nothing is ever printed to.
# Office_Laser is the system default. Mono's PrinterSettings.InstalledPrinters and PrintDocument's
# default printer read these queues.
set -e
lpstat -r 2>/dev/null | grep -q "is running" || cupsd
for i in $(seq 50); do
  lpstat -r 2>/dev/null | grep -q "is running" && break
  sleep 0.2
done
lpstat -r | grep -q "is running"
port=9100
for queue in Office_Laser Label_Printer Invoice_Printer; do
  lpadmin -p "$queue" -E -v "socket://127.0.0.1:$port" -m raw 2>/dev/null
  port=$((port + 1))
done
lpadmin -d Office_Laser
