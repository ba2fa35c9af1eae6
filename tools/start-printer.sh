#!/usr/bin/env bash
# Starts CUPS and makes its PDF printer (named PDF) the default; printed pages land in $HOME/PDF.
set -eu
# Number each printed file (Mono gives every job the same title, so files would overwrite each other).
sed -i 's/^#\?Label .*/Label 1/' /etc/cups/cups-pdf.conf
pgrep -x cupsd >/dev/null || cupsd
for i in 1 2 3 4 5 6 7 8 9 10; do lpstat -r >/dev/null 2>&1 && break; sleep 1; done
lpadmin -p PDF -v cups-pdf:/ -E -P /usr/share/ppd/cups-pdf/CUPS-PDF_noopt.ppd
lpadmin -d PDF
