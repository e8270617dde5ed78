#!/usr/bin/env bash
# Builds every part and runs all tests under Mono; prints "N passed, N failed" last.
set -u
cd "$(dirname "$0")"
export MONO_IOMAP=all
RUNNER="$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
TESTS=(002_BrivaVio/tests/BrivaVio.Tests.csproj)
for p in "${TESTS[@]}"; do
  dotnet build "$p" -nologo -v q || { echo "0 passed, 1 failed"; exit 1; }
done
mkdir -p out
DLLS=(002_BrivaVio/tests/bin/Debug/net48/BrivaVio.Tests.dll)
run() { if [ -z "${DISPLAY:-}" ]; then xvfb-run -a "$@"; else "$@"; fi; }
run mono "$RUNNER" "${DLLS[@]}" -xml out/results.xml -noshadow -parallel none
rc=$?
passed=0; failed=0
for a in $(grep -o '<assembly [^>]*>' out/results.xml | grep -o ' passed="[0-9]*"' | grep -o '[0-9]*'); do passed=$((passed + a)); done
for a in $(grep -o '<assembly [^>]*>' out/results.xml | grep -o ' failed="[0-9]*"' | grep -o '[0-9]*'); do failed=$((failed + a)); done
[ -s out/results.xml ] || failed=$((failed + 1))
echo "$passed passed, $failed failed"
[ "$rc" = 0 ] && [ "$failed" = 0 ]
