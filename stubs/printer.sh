#!/usr/bin/env bash
# Stand-in for the printer, which this machine lacks: Debian's CUPS with its PDF printer
# (cups-pdf) does the printing. Installs them when missing, starts cupsd and makes a PDF queue the
# default printer. Printed pages land as PDF files in $QUARORIO_PDF_DIR (default /tmp/quarorio-pdf).
set -e
if ! command -v cupsd >/dev/null || [ ! -e /usr/lib/cups/backend/cups-pdf ] || ! command -v pdftotext >/dev/null; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq cups printer-driver-cups-pdf poppler-utils >/dev/null
fi
out="${QUARORIO_PDF_DIR:-/tmp/quarorio-pdf}"
mkdir -p "$out"
chmod 1777 "$out"
sed -i "s|^#\?Out .*|Out $out|" /etc/cups/cups-pdf.conf
if [ "$(lpstat -r 2>/dev/null)" != "scheduler is running" ]; then
    cupsd
    for i in $(seq 50); do [ "$(lpstat -r 2>/dev/null)" = "scheduler is running" ] && break; sleep 0.2; done
fi
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -E -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd
lpadmin -d PDF
