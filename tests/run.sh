#!/usr/bin/env bash
# Builds the program and its tests, starts the SQL Server stand-in on a fresh copy of the
# database (port 14334, as tests/App.config says) and runs every test under Xvfb.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build stubs/SqlServer/SqlServer.vbproj -v q -nologo
dotnet build tests/AC03DNCN.Tests.vbproj -v q -nologo
out=tests/bin/Debug/net48
cp "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net472/* "$out"/
rm -f "$out"/test.db*
dotnet stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll 14334 "$out"/test.db db &
server=$!
trap 'kill $server' EXIT
for i in $(seq 100); do (echo > /dev/tcp/127.0.0.1/14334) 2>/dev/null && break; sleep 0.2; done
status=0
MONO_IOMAP=all xvfb-run -a -s "-screen 0 1280x1024x24" mono "$out"/xunit.console.exe "$out"/AC03DNCN.Tests.dll -parallel none "$@" | tee "$out"/result.txt || status=$?
sed -nE 's/.*Total: ([0-9]+), Errors: ([0-9]+), Failed: ([0-9]+), Skipped: ([0-9]+).*/echo "$((\1-\2-\3-\4)) passed, $((\2+\3)) failed, \4 skipped"/p' "$out"/result.txt | tail -1 | bash
exit $status
