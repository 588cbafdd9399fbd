#!/usr/bin/env bash
# Installs what RCPX needs on Debian: Mono, SQLite for Mono, GDI+, Xvfb, fonts and the Polish
# one-byte locale that the reader protocol and the Polish dates rest on.
set -euo pipefail
apt-get update
DEBIAN_FRONTEND=noninteractive apt-get install -y mono-complete libmono-sqlite4.0-cil libgdiplus \
    xvfb xauth locales fonts-liberation
localedef -i pl_PL -f ISO-8859-2 pl_PL.ISO-8859-2
