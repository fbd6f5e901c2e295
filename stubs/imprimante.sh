#!/usr/bin/env bash
# Stand-in printer: starts CUPS and makes "PDF" (cups-pdf) the default queue; its PDFs land in ~/PDF.
set -eu
pgrep -x cupsd > /dev/null || /usr/sbin/cupsd
for i in $(seq 50); do lpstat -r > /dev/null 2>&1 && break; sleep 0.2; done
lpadmin -p PDF -v cups-pdf:/ -E -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
lpadmin -d PDF
