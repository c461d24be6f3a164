#!/usr/bin/env bash
# Builds everything and runs all tests with xunit's console runner under mono and Xvfb;
# the last line it prints is "N passed, N failed".
set -u
cd "$(dirname "$0")"
dotnet build BackEnd.sln -nologo -v q -clp:ErrorsOnly || { echo "0 passed, 1 failed"; exit 1; }
runner="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
export MONO_IOMAP=all
source tests/dbservers.sh
trap stop_dbservers EXIT
results=$(mktemp -d)
for dll in tests/*/bin/Debug/net48/*.Tests.dll; do
  name=$(basename "$dll" .dll)
  # Each test assembly runs in its own folder (SqlLibCs reads its config file from there)
  # with HOME in a temporary folder, so the registry tests touch no real settings.
  (cd "$(dirname "$dll")" && HOME=$(mktemp -d) xvfb-run -a mono "$runner" "$name.dll" -noshadow -xml "$results/$name.xml")
done
passed=0; failed=0
for x in "$results"/*.xml; do
  p=$(grep -o '<assembly [^>]*' "$x" | grep -o ' passed="[0-9]*"' | grep -o '[0-9]*')
  f=$(grep -o '<assembly [^>]*' "$x" | grep -o ' failed="[0-9]*"' | grep -o '[0-9]*')
  e=$(grep -o '<assembly [^>]*' "$x" | grep -o ' errors="[0-9]*"' | grep -o '[0-9]*')
  passed=$((passed + ${p:-0})); failed=$((failed + ${f:-0} + ${e:-0}))
done
count=$(ls tests/*/bin/Debug/net48/*.Tests.dll | wc -l)
[ "$(ls "$results"/*.xml 2>/dev/null | wc -l)" -eq "$count" ] || failed=$((failed + 1))
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ]
