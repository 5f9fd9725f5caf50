#!/usr/bin/env bash
# Builds everything and runs all the tests: starts the local MariaDB (database/start-db.sh), builds build.proj,
# then runs each test assembly with xunit.console under Mono, under Xvfb when there is no display.
set -euo pipefail
cd "$(dirname "$0")"
bash database/start-db.sh
dotnet build build.proj -nologo -v:q -clp:ErrorsOnly
export MONO_IOMAP=all WINDIR='C:\Windows' ADAPTA_LOG="${ADAPTA_LOG:-$PWD/.db/log}"
if [ -z "${DISPLAY:-}" ]; then
  # Xvfb picks a free display and writes its number once it is ready.
  tela=$(mktemp)
  Xvfb -displayfd 3 -screen 0 1280x1024x24 -nolisten tcp 3>"$tela" >/dev/null 2>&1 &
  xvfb=$!; trap 'kill $xvfb 2>/dev/null || true; rm -f "$tela"' EXIT
  for _ in $(seq 1 100); do [ -s "$tela" ] && break; sleep 0.1; done
  export DISPLAY=":$(head -1 "$tela")"
fi
xunit="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
passou=0; falhou=0; status=0
for dll in bin/*.Tests/*.Tests.dll; do
  saida=$(mono "$xunit" "$dll" -noshadow -parallel none 2>&1) || status=1
  echo "$saida" | grep -v '^\s*at \|^\s*Stack Trace:\|^\s*Discover\|^\s*Start\|^\s*Finish' || true
  linha=$(echo "$saida" | grep -E 'Total: [0-9]+' | tail -1)
  t=$(echo "$linha" | sed -E 's/.*Total: ([0-9]+).*/\1/'); e=$(echo "$linha" | sed -E 's/.*Errors: ([0-9]+).*/\1/')
  f=$(echo "$linha" | sed -E 's/.*Failed: ([0-9]+).*/\1/'); s=$(echo "$linha" | sed -E 's/.*Skipped: ([0-9]+).*/\1/')
  passou=$((passou + ${t:-0} - ${f:-0} - ${s:-0})); falhou=$((falhou + ${f:-0} + ${e:-0}))
done
echo "$passou passed, $falhou failed"
[ "$falhou" -eq 0 ] && [ "$status" -eq 0 ]
