#!/usr/bin/env bash
# Starts the program: MariaDB and the SQL Server stand-in when they are not running (database/ is
# loaded on the first start), then AssetMgmt.exe under Mono (under xvfb-run where there is no display).
set -e
top=$(cd "$(dirname "$0")/.." && pwd)
cd "$top"
# The program reads and writes dates in the Swiss German form (dd.MM.yyyy).
export LANG=de_CH.UTF-8
exe=001_AssetMgmt/src/bin/Debug/net48/AssetMgmt.exe
[ -f "$exe" ] || dotnet build AssetMgmt.sln -clp:ErrorsOnly -nologo -v q -nodeReuse:false -p:UseSharedCompilation=false
scripts/services.sh start
cd "$(dirname "$exe")"
if [ -n "$DISPLAY" ]; then MONO_IOMAP=all exec mono AssetMgmt.exe "$@"; fi
MONO_IOMAP=all exec xvfb-run -a mono AssetMgmt.exe "$@"
