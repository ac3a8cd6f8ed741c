#!/usr/bin/env bash
# Starts the program for a user (e.g. ./start.sh ADMIN), first starting the SQL Server stand-in
# on data/ACCOUNTING.db (port 14333, as src/App.config says) when it is not running.
set -eu
cd "$(dirname "$0")"
dotnet build src/AC103DNCN.vbproj -v q -nologo > /dev/null
dotnet build stubs/SqlServer/SqlServer.vbproj -v q -nologo > /dev/null
if ! (echo > /dev/tcp/127.0.0.1/14333) 2>/dev/null; then
  mkdir -p data
  dotnet stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll 14333 data/ACCOUNTING.db db &
  server=$!
  trap 'kill $server' EXIT
  for i in $(seq 100); do (echo > /dev/tcp/127.0.0.1/14333) 2>/dev/null && break; sleep 0.2; done
fi
MONO_IOMAP=all mono src/bin/Debug/net48/AC03DNCN.exe "$@"
