#!/usr/bin/env bash
# Starts CUPS when it is not running and makes a PDF printer (printer-driver-cups-pdf) the default queue.
set -e
running() { lpstat -r 2>/dev/null | grep -q "is running"; }
running || { cupsd; for i in $(seq 1 40); do running && break; sleep 0.5; done; }
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd -E
lpadmin -d PDF
