#!/bin/bash
# Builds the site, creates its database when missing and serves it on http://127.0.0.1:8080.
# "./run.sh test" serves it in the background and runs the tests against it.
set -e
cd "$(dirname "$0")"
npm ci --prefix src --no-audit --no-fund
dotnet build stubs/Login.vbproj
dotnet build src/App.vbproj
[ -f src/App_Data/pf.db ] || sqlite3 src/App_Data/pf.db < src/App_Data/schema.sql
nginx -p "$PWD/" -c stubs/nginx.conf
trap 'nginx -p "$PWD/" -c stubs/nginx.conf -s stop; kill %1' EXIT
fastcgi-mono-server4 /applications=/:src /socket=tcp:127.0.0.1:9000 &
if [ "$1" = test ]; then
    for i in {1..60}; do curl -sf -o /dev/null http://127.0.0.1:8080/Login.aspx && break || sleep 1; done
    PF_DB=$PWD/src/App_Data/pf.db dotnet test tests
else
    wait
fi
