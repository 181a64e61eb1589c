#!/usr/bin/env bash
# ./run.sh start: builds, then starts the SQL Server stand-in (stubs/SqlServer), fastcgi-mono-server4
#   and nginx on 127.0.0.1 in the background, and prints the address to open.
# ./run.sh stop: ends what start started, by the process ids kept in run/.
# ./run.sh test: start, the tests in tests/, stop.
set -eu
cd "$(dirname "$0")"
url=http://127.0.0.1:8080/frame3.aspx
case "${1:-start}" in
start)
    dotnet build -nologo -v q src/WebMsgBoxBetaTest.vbproj
    dotnet build -nologo -v q stubs/SqlServer/SqlServer.vbproj
    mkdir -p run
    mono stubs/SqlServer/bin/Debug/net48/SqlServer.exe src/App_Data/schema.sql > run/sqlserver.log 2>&1 &
    echo $! > run/sqlserver.pid
    fastcgi-mono-server4 /applications=/:"$PWD/src" /socket=tcp:127.0.0.1:9000 > run/fastcgi.log 2>&1 &
    echo $! > run/fastcgi.pid
    nginx -p "$PWD/" -c nginx.conf -e run/nginx-error.log
    # the first request compiles the page
    for _ in $(seq 60); do
        curl -sf -o /dev/null "$url" && break
        sleep 1
    done
    curl -sf -o /dev/null "$url" || { echo "the site did not answer; see run/*.log"; exit 1; }
    echo "Open $url"
    ;;
stop)
    if [ -f run/nginx.pid ]; then nginx -p "$PWD/" -c nginx.conf -e run/nginx-error.log -s stop; fi
    for f in run/sqlserver.pid run/fastcgi.pid; do
        if [ -f $f ]; then kill "$(cat $f)" || true; rm $f; fi
    done
    ;;
test)
    trap '"$0" stop' EXIT
    "$0" start
    dotnet test tests
    ;;
esac
