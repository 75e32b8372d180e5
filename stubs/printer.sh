#!/usr/bin/env bash
# The printer stand-in: Debian's CUPS with the cups-pdf virtual printer, made the default printer
# "PDF" when both are installed. What the program prints lands as a PDF file in the printing
# user's ~/PDF (cups-pdf's Out setting).
command -v cupsd >/dev/null && [ -e /usr/lib/cups/backend/cups-pdf ] || exit 0
pgrep -x cupsd >/dev/null || cupsd
for i in $(seq 50); do lpstat -r >/dev/null 2>&1 && break; sleep 0.1; done
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -v cups-pdf:/ -E -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null
lpstat -d 2>/dev/null | grep -q ': PDF$' || lpoptions -d PDF >/dev/null
