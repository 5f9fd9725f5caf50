#!/usr/bin/env bash
# Starts the program: builds it if needed, starts the local MariaDB, and opens the main menu under Mono
# (under Xvfb when there is no display), with the local SMTP sink that the company's e-mail settings name.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build Inicio/Inicio.vbproj -nologo -v:q -clp:ErrorsOnly
bash database/start-db.sh
# The company's SMTP account points at the local sink (stubs/SmtpSink); messages sent from the program land in .db/smtp.
# It runs while the program runs.
if ! (exec 3<>/dev/tcp/127.0.0.1/2525) 2>/dev/null; then
  python3 stubs/SmtpSink/smtp_sink.py --port 2525 --dir .db/smtp >/dev/null 2>&1 &
  sink=$!; trap 'kill $sink 2>/dev/null || true' EXIT
fi
export MONO_IOMAP=all WINDIR='C:\Windows'
cd bin/Inicio
if [ -z "${DISPLAY:-}" ]; then xvfb-run -a -s "-screen 0 1280x1024x24" mono Inicio.exe; else mono Inicio.exe; fi
