#!/usr/bin/env bash
# Gives this machine the printers the shipped settings name (CUPOM): Debian's CUPS with cups-pdf, local only
# (no sharing, no browsing); every job lands as a PDF in /var/spool/cups-pdf/impressoes. Idempotent; run as root.
set -e
OUT=/var/spool/cups-pdf/impressoes
PRINTERS="CUPOM"
PKGS="cups cups-client printer-driver-cups-pdf poppler-utils"  # poppler-utils: the tests read the printed PDFs
if ! dpkg -s $PKGS >/dev/null 2>&1; then
  export DEBIAN_FRONTEND=noninteractive
  apt-get install -y -q --no-install-recommends $PKGS >/dev/null 2>&1 ||
    { apt-get update -qq && apt-get install -y -q --no-install-recommends $PKGS >/dev/null; }
fi
sed -i "s|^#\?Out .*|Out $OUT|;s|^#\?AnonDirName .*|AnonDirName $OUT|;s|^#\?Label .*|Label 1|;s|^#\?UserUMask .*|UserUMask 0022|" /etc/cups/cups-pdf.conf
mkdir -p "$OUT"
if ! lpstat -r 2>/dev/null | grep -q "is running"; then
  sed -i "s|^Browsing Yes|Browsing No|" /etc/cups/cupsd.conf
  mkdir -p /run/cups
  /usr/sbin/cupsd
  for i in $(seq 50); do lpstat -r 2>/dev/null | grep -q "is running" && break; sleep 0.2; done
fi
for p in $PRINTERS; do
  lpstat -p "$p" >/dev/null 2>&1 || lpadmin -p "$p" -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null
done
lpadmin -d CUPOM
echo "printers: $PRINTERS -> $OUT"
