#!/usr/bin/env bash
# Starts one program under Mono, e.g. ./start.sh 001_MyWinApp6, with the SQL Server stand-in first.
# On $DISPLAY, or on a display of its own (xvfb-run) when none is set.
set -eu
cd "$(dirname "$0")"
project=$(ls "$1"/src/*.vbproj)
exe="$1/src/bin/Debug/net48/$(basename "$project" .vbproj).exe"
[ -e "$exe" ] || dotnet build MyWinApps.slnx -nologo -v q
stubs/start-standin.sh "$PWD/stubs/data"
export NTLM_USER_FILE="$PWD/stubs/ntlm-user"
if [ -n "${DISPLAY:-}" ]; then exec mono "$exe"; else exec xvfb-run -a mono "$exe"; fi
