#!/bin/bash
# Builds the site and serves src/ at http://127.0.0.1:8080/ until stopped;
# "./run.sh test" serves it while the tests run, then stops it.
set -e
cd "$(dirname "$0")"
dotnet build src/WebApplication1.vbproj
[ -f src/App_Data/aspnetdb.sqlite ] || sqlite3 src/App_Data/aspnetdb.sqlite < src/App_Data/aspnetdb.sql
mkdir -p .run
trap 'kill $(jobs -p) 2>/dev/null' EXIT
trap exit INT TERM
fastcgi-mono-server4 --applications=/:"$PWD/src" --socket=tcp:127.0.0.1:9000 > .run/mono.log 2>&1 &
nginx -p "$PWD/" -c nginx.conf -e .run/error.log &
if [ "$1" != test ]; then wait; exit; fi
for i in $(seq 60); do curl -s -o /dev/null http://127.0.0.1:8080/Image1.png && break; sleep 1; done
dotnet test tests
