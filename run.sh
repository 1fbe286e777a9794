#!/bin/bash
# Starts ACSControl: MariaDB on 127.0.0.1:13306 with the schema and seed loaded when absent, a build
# when the program is missing or older than its sources, then the program under Mono from its output
# folder (under Xvfb on :90 when there is no display; watch it with e.g. x11vnc -display :90).
set -e
cd "$(dirname "$0")"
bash db/mariadb.sh start
bash db/mariadb.sh loaded || bash db/mariadb.sh load
OUT=ACSControl/src/bin/Debug/net48
if [ ! -f $OUT/ACSControl.exe ] || [ -n "$(find AcsJobDao TorreVo ACSControl BelreRix stubs -newer $OUT/ACSControl.exe -type f -not -path '*/bin/*' -not -path '*/obj/*' | head -1)" ]; then
  dotnet build ACSControl/src/ACSControl.vbproj -nologo -v q
fi
if [ -z "$DISPLAY" ]; then
  Xvfb :90 -screen 0 1280x1024x24 -nolisten tcp >/dev/null 2>&1 & XVFB=$!
  trap 'kill $XVFB' EXIT
  export DISPLAY=:90; sleep 1
fi
cd $OUT && LANG=es_CO.UTF-8 MONO_IOMAP=all mono ACSControl.exe "$@"
