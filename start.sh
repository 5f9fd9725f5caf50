#!/usr/bin/env bash
# Starts the program: builds it if needed, starts the local MariaDB, and opens the main menu under Mono
# (under Xvfb when there is no display).
set -euo pipefail
cd "$(dirname "$0")"
[ -f bin/Inicio/Inicio.exe ] || dotnet build build.proj -nologo -v:q -clp:ErrorsOnly
bash database/start-db.sh
export MONO_IOMAP=all WINDIR='C:\Windows'
cd bin/Inicio
if [ -z "${DISPLAY:-}" ]; then exec xvfb-run -a -s "-screen 0 1280x1024x24" mono Inicio.exe; fi
exec mono Inicio.exe
