#!/usr/bin/env bash
# Builds every part and runs all tests under Mono against the SQL Server stand-in (started here
# on this machine and stopped at the end); prints "N passed, N failed" last.
set -u
cd "$(dirname "$0")"
export MONO_IOMAP=all
RUNNER="$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
PROJECTS=(stubs/SqlServer/SqlServer.csproj 001_DDaemon/src/App.vbproj
          002_BrivaVio/tests/BrivaVio.Tests.csproj 001_DDaemon/tests/D_Daemon.Tests.vbproj)
for p in "${PROJECTS[@]}"; do
  dotnet build "$p" -nologo -v q || { echo "0 passed, 1 failed"; exit 1; }
done
mkdir -p out
dotnet stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll --port 1433 > out/sqlserver.log 2>&1 &
SQLPID=$!
trap 'kill $SQLPID 2>/dev/null; wait $SQLPID 2>/dev/null' EXIT
for i in $(seq 1 100); do grep -q "listening" out/sqlserver.log && break; kill -0 $SQLPID 2>/dev/null || break; sleep 0.2; done
kill -0 $SQLPID 2>/dev/null || { echo "The SQL Server stand-in did not start: $(head -n 1 out/sqlserver.log)"; echo "0 passed, 1 failed"; exit 1; }
DLLS=(002_BrivaVio/tests/bin/Debug/net48/BrivaVio.Tests.dll 001_DDaemon/tests/bin/Debug/net48/D_Daemon.Tests.dll)
rm -f out/results.xml
if [ -z "${DISPLAY:-}" ]; then RUN=(xvfb-run -a); else RUN=(); fi
# The tests keep their settings and saved files in a home of their own.
rm -rf out/home; mkdir -p out/home
env -u XDG_CONFIG_HOME -u XDG_DATA_HOME HOME="$PWD/out/home" "${RUN[@]}" mono "$RUNNER" "${DLLS[@]}" -xml out/results.xml -noshadow -parallel none
rc=$?
passed=0; failed=0
for a in $(grep -o '<assembly [^>]*>' out/results.xml | grep -o ' passed="[0-9]*"' | grep -o '[0-9]*'); do passed=$((passed + a)); done
for a in $(grep -o '<assembly [^>]*>' out/results.xml | grep -o ' failed="[0-9]*"' | grep -o '[0-9]*'); do failed=$((failed + a)); done
[ -s out/results.xml ] || failed=$((failed + 1))
echo "$passed passed, $failed failed"
[ "$rc" = 0 ] && [ "$failed" = 0 ]
