#!/usr/bin/env bash
# The printer this machine lacks: CUPS with cups-pdf as the default printer "PDF", which writes
# each print job to a PDF file in ~/PDF/. Installs what is missing, starts cupsd if it is down.
set -euo pipefail
if ! command -v cupsd > /dev/null || [ ! -e /usr/lib/cups/backend/cups-pdf ]; then
  DEBIAN_FRONTEND=noninteractive apt-get install -y --no-install-recommends cups cups-pdf cups-bsd
fi
lpstat -r 2>/dev/null | grep -q "is running" || cupsd
for i in $(seq 1 50); do lpstat -r 2>/dev/null | grep -q "is running" && break; sleep 0.1; done
lpstat -p PDF > /dev/null 2>&1 || lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null
lpadmin -d PDF
