#!/usr/bin/env bash
# Builds RCPX and the DS-2430 reader stand-in, starts one reader on 127.0.0.2 port 1007 and then
# RCPX in its output folder, which holds Wz.mdb and raport.xls; the program's C:\Zalvanix folders
# lie there as C:/Zalvanix. Card swipes for the reader are lines appended to odbicia-127.0.0.2.txt
# in that folder.
set -euo pipefail
cd "$(dirname "$0")"
export DOTNET_CLI_UI_LANGUAGE=en LANG=pl_PL.WINDOWS-1250 MONO_IOMAP=all
dotnet build src -nologo -v q
dotnet build stubs/Rejestrator -nologo -v q
reader="$(pwd)/stubs/Rejestrator/bin/Debug/net48/Rejestrator.exe"
cd src/bin/Debug/net48
mkdir -p C:/Zalvanix/RCP_X
touch odbicia-127.0.0.2.txt
tail -n0 -F odbicia-127.0.0.2.txt | mono "$reader" 127.0.0.2 1007 &
trap 'pkill -P $$' EXIT
mono RCPX.exe
