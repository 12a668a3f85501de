#!/usr/bin/env bash
# Builds the program, starts MariaDB when it is not running, creates the program's database when it is new
# and runs the start program under Mono (under xvfb-run when there is no display).
set -eo pipefail
cd "$(dirname "$0")"
dotnet build 003_TelbebexApp/src/TelbebexApp.vbproj -nologo -v q
bash db/server.sh
bash db/load.sh "${TELBEBEX_DB:-telbebex}" --if-new
export MONO_IOMAP=all FONTCONFIG_FILE="$PWD/fonts.conf"
exe=003_TelbebexApp/src/bin/Debug/TelbebexApp.exe
if [ -n "$DISPLAY" ]; then exec mono "$exe" "$@"; else exec xvfb-run -a mono "$exe" "$@"; fi
