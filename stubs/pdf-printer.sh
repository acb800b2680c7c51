#!/usr/bin/env bash
# Stand-in for a real printer (a device, not rebuilt here): CUPS with Debian's
# printer-driver-cups-pdf. Starts cupsd when it is not running (its pid goes to
# /tmp/cupsd.pid), adds the queue "PDF" (device cups-pdf:/), makes it the default
# destination and writes every printed job as a PDF into the folder given as the
# first argument (default /tmp/cups-pdf).
set -e
out=${1:-/tmp/cups-pdf}
mkdir -p "$out"
sed -i "s|^Out .*|Out $out|" /etc/cups/cups-pdf.conf
if ! lpstat -r 2>/dev/null | grep -qx "scheduler is running"; then
    cupsd -f >/tmp/cupsd.log 2>&1 &
    echo $! >/tmp/cupsd.pid
    for i in $(seq 50); do lpstat -r 2>/dev/null | grep -qx "scheduler is running" && break; sleep 0.2; done
fi
lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
lpadmin -d PDF
