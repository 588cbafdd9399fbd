#!/usr/bin/env bash
# Installs what RCPX needs on Debian: Mono, SQLite for Mono, GDI+, Xvfb, fonts, pdftotext for the
# tests, the Polish locale with Windows' code page 1250, which the reader protocol and the Polish
# dates rest on, and the printer's stand-in: CUPS with the cups-pdf virtual printer PDF.
set -euo pipefail
apt-get update
DEBIAN_FRONTEND=noninteractive apt-get install -y mono-complete libmono-sqlite4.0-cil libgdiplus \
    xvfb xauth locales fonts-liberation poppler-utils cups printer-driver-cups-pdf
# Mono knows the code page by the name WINDOWS-1250, which glibc's CP1250 charmap does not carry.
zcat /usr/share/i18n/charmaps/CP1250.gz | sed 's/^<code_set_name> CP1250/<code_set_name> WINDOWS-1250/' > /tmp/WINDOWS-1250
localedef -i pl_PL -f /tmp/WINDOWS-1250 pl_PL.WINDOWS-1250
pgrep -x cupsd > /dev/null || cupsd
for _ in $(seq 20); do lpstat -r > /dev/null 2>&1 && break; sleep 0.5; done
lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
lpadmin -d PDF
