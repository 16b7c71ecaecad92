#!/usr/bin/env bash
# Stand-in for a printer: starts CUPS's cupsd unless it runs already, and makes Debian's CUPS-PDF
# queue the default printer. Printed pages land as PDF files in ~/PDF.
set -e
pgrep -x cupsd >/dev/null || cupsd
for i in $(seq 30); do lpstat -r >/dev/null 2>&1 && break; sleep 1; done
lpadmin -p PDF -v cups-pdf:/ -E -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
lpoptions -d PDF
