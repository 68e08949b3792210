#!/usr/bin/env bash
# Builds everything (build.sh) and starts PartsUpdate under Mono, on Xvfb :94 when there is no
# display, with the SQL Server and catalog stand-ins; their data is kept in stubs/data. Arguments
# go to PartsUpdate (/d, /v).
set -u
cd "$(dirname "$0")"
./build.sh || exit 1
. stubs/standins.sh
pids=()
trap 'kill "${pids[@]}" 2>/dev/null' EXIT
start_display 94
start_standins "$PWD/stubs/data"
# Windows finds PartUpdaterBarcode.exe in the program's folder; Mono looks in the current folder
# (which the file dialogs change) and on the PATH.
cd PartsUpdate/src/bin/Debug/net48 && PATH="$PWD:$PATH" MONO_IOMAP=all mono PartsUpdate.exe "$@"
