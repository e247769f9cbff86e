#!/usr/bin/env bash
# Builds, starts the SQL Server stand-in on the port of Start/App.config over data/hr.db (made from
# the schema on the first run and kept), with any .sql files named here run into it first, then
# runs the program under Mono with the device stand-in's folder data/devices, and stops the
# stand-in when the program exits.  Usage: bash start.sh [my-data.sql ...]
set -e
cd "$(dirname "$0")"
dotnet build stubs/SqlServer -v q -nologo
dotnet build Start -v q -nologo
PORT=$(sed -n 's/.*127\.0\.0\.1,\([0-9]*\).*/\1/p' Start/App.config)
mkdir -p data/devices
mono stubs/SqlServer/bin/Debug/net48/SqlServer.exe "$PORT" data/hr.db "$@" &
trap "kill $!" EXIT
until (echo > /dev/tcp/127.0.0.1/$PORT) 2>/dev/null; do sleep 0.2; done
ZKEM_DEVICES=$PWD/data/devices mono Start/bin/Debug/net48/Start.exe
