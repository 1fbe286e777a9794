#!/bin/bash
# Builds everything, starts MariaDB with a fresh schema and seed, and runs every test project under Mono
# (screens under Xvfb). Prints "N passed, N failed".
set -e
cd "$(dirname "$0")/.."
bash db/mariadb.sh start
bash db/mariadb.sh load
bash tests/receipt-printer.sh
dotnet build ACSControl.sln -nologo -v q
if [ -z "$DISPLAY" ]; then
  Xvfb :97 -screen 0 1280x1024x24 -nolisten tcp >/dev/null 2>&1 & XVFB=$!
  trap 'kill $XVFB' EXIT
  export DISPLAY=:97; sleep 1
fi
export MONO_IOMAP=all
# Mono's X input method makes an input context on each thread that opens a window (a worker's message box), and
# libX11 at times crashes when two threads do so at once. No test types composed characters.
export MONO_WINFORMS_XIM_STYLE=disabled
RUNNER=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
passed=0; failed=0
for dll in tests/*/bin/Debug/net48/*.Tests.dll; do
  out=$(cd "$(dirname "$dll")" && timeout 1200 mono "$RUNNER" "$(basename "$dll")" 2>&1) || true
  echo "$out" | grep -vE '^\s+at ' | grep -E '\[FAIL\]|Exception|Assert|Total:' || true
  line=$(echo "$out" | grep -E 'Total: [0-9]+' | tail -1)
  if [ -z "$line" ]; then echo "$dll: no result"; failed=$((failed+1)); continue; fi
  t=$(echo "$line" | sed -E 's/.*Total: ([0-9]+).*/\1/'); e=$(echo "$line" | sed -E 's/.*Errors: ([0-9]+).*/\1/')
  f=$(echo "$line" | sed -E 's/.*Failed: ([0-9]+).*/\1/'); s=$(echo "$line" | sed -E 's/.*Skipped: ([0-9]+).*/\1/')
  passed=$((passed+t-f-s)); failed=$((failed+f+e))
done
echo "$passed passed, $failed failed"
[ "$failed" = 0 ]
