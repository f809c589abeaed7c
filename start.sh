#!/bin/bash
# Builds the site, creates its database if missing and serves it on http://127.0.0.1:8080/ until stopped.
set -e
cd "$(dirname "$0")"
dotnet build src/ArduinoPlayground.vbproj
[ -f src/App_Data/ArduinoPlayground.db ] || sqlite3 src/App_Data/ArduinoPlayground.db < src/App_Data/schema.sql
mkdir -p run
# Mono compiles the pages with vbnc: stubs/vbnc stands in for it.
PATH="$PWD/stubs:$PATH" fastcgi-mono-server4 /applications=/:"$PWD/src" /socket=tcp:127.0.0.1:9000 &
mono=$!
trap 'kill $mono' EXIT
nginx -p "$PWD/" -c nginx.conf
