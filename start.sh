#!/usr/bin/env bash
# Starts the tray program with its stand-ins: the SQL Server stand-in on this machine with its
# demo data, then the program under Mono (under Xvfb when no display is set). Run after the
# build command (bash run-tests.sh); the stand-in server stops when the program exits.
set -u
cd "$(dirname "$0")"
export MONO_IOMAP=all
APP=001_DDaemon/src/bin/Debug/net48
SQL=stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll
[ -f "$APP/D_Daemon.exe" ] && [ -f "$SQL" ] || { echo "build first: bash run-tests.sh"; exit 1; }
mkdir -p out
dotnet "$SQL" --port 1433 > out/sqlserver.log 2>&1 &
SQLPID=$!
trap 'kill $SQLPID 2>/dev/null; wait $SQLPID 2>/dev/null' EXIT
for i in $(seq 1 100); do grep -q "listening" out/sqlserver.log && break; kill -0 $SQLPID 2>/dev/null || break; sleep 0.2; done
kill -0 $SQLPID 2>/dev/null || { echo "The SQL Server stand-in did not start: $(head -n 1 out/sqlserver.log)"; exit 1; }
cd "$APP"
if [ -z "${DISPLAY:-}" ]; then xvfb-run -a mono D_Daemon.exe "$@"; else mono D_Daemon.exe "$@"; fi
