#!/usr/bin/env bash
# Builds RCPX and starts it in its output folder, which holds Wz.mdb and raport.xls; the
# program's C:\Zalvanix folders lie there as C:/Zalvanix.
set -euo pipefail
cd "$(dirname "$0")"
DOTNET_CLI_UI_LANGUAGE=en dotnet build src -nologo -v q
cd src/bin/Debug/net48
mkdir -p C:/Zalvanix/RCP_X
LANG=pl_PL.ISO-8859-2 MONO_IOMAP=all exec mono RCPX.exe
