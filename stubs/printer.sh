#!/usr/bin/env bash
# Stand-in for a printer: CUPS with a cups-pdf queue named PDF as the default printer, so that
# bakCopy's Ctrl+P (basPrintForm) prints through Mono's PrintDocument into a PDF file in ~/PDF
# of the printing user. Starts cupsd where it is not running; needs Debian's cups and
# printer-driver-cups-pdf.
set -e
pgrep -x cupsd >/dev/null || cupsd
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd -E
lpadmin -d PDF
