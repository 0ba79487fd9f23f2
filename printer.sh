#!/bin/bash
# Starts CUPS with a PDF printer named PDF (Debian's printer-driver-cups-pdf), the default printer;
# printed pages land as PDF files under /root/PDF (or ~/PDF of the printing user).
if ! lpstat -r 2>/dev/null | grep -q "is running"; then
    mkdir -p /run/cups
    cupsd || exit 1
    for i in $(seq 1 20); do lpstat -r 2>/dev/null | grep -q "is running" && break; sleep 0.5; done
fi
if ! lpstat -p PDF >/dev/null 2>&1; then
    lpadmin -p PDF -v cups-pdf:/ -E -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd || exit 1
fi
lpadmin -d PDF
