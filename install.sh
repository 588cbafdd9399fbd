#!/usr/bin/env bash
# Installs what RCPX needs on Debian: Mono, SQLite for Mono, GDI+, Xvfb, fonts and the Polish
# locale with Windows' code page 1250, which the reader protocol and the Polish dates rest on.
set -euo pipefail
apt-get update
DEBIAN_FRONTEND=noninteractive apt-get install -y mono-complete libmono-sqlite4.0-cil libgdiplus \
    xvfb xauth locales fonts-liberation
# Mono knows the code page by the name WINDOWS-1250, which glibc's CP1250 charmap does not carry.
zcat /usr/share/i18n/charmaps/CP1250.gz | sed 's/^<code_set_name> CP1250/<code_set_name> WINDOWS-1250/' > /tmp/WINDOWS-1250
localedef -i pl_PL -f /tmp/WINDOWS-1250 pl_PL.WINDOWS-1250
