#!/bin/bash
# Under Mono even a print preview needs an installed printer, so a PDF printer is installed and started.
# What it prints goes to ~/PDF.
set -euo pipefail
if ! command -v cupsd >/dev/null || [ ! -f /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd ]; then
    apt-get update
    DEBIAN_FRONTEND=noninteractive apt-get install -y --no-install-recommends cups-daemon cups-client printer-driver-cups-pdf
fi
lpstat -r | grep -q "is running" || cupsd
if ! lpstat -v PDF >/dev/null 2>&1; then
    lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
    lpadmin -d PDF
fi
