#!/usr/bin/env bash
# ./start.sh PART [input...]: builds and starts one part with the input given, PART being
# dalvifen, CTDROPDATELib or alveRa.
set -uo pipefail
cd "$(dirname "$0")"
part=${1:-}
shift || true
source ./env.sh
case "$part" in
    alveRa)
        dotnet build 003_alveRa/example -nologo -v q >&2 || exit 1
        mono 003_alveRa/example/bin/Debug/net48/alveRa.Example.exe "$@" ;;
    CTDROPDATELib)
        dotnet build 001_CTDROPDATELib/example -nologo -v q >&2 || exit 1
        mono 001_CTDROPDATELib/example/bin/Debug/net48/CTDROPDATELib.Example.exe "$@" ;;
    dalvifen)
        for p in stubs/update-server stubs/norsavik 002_dalvifen/src; do
            dotnet build $p -nologo -v q >&2 || exit 1
        done
        # The update server's folder holds the norsavik stand-in and a default.lyt; the
        # application folder is laid out fresh unless KEEP_APP is set.
        run=run/dalvifen
        mkdir -p $run/server
        cp stubs/norsavik/bin/Debug/net48/norsavik.exe $run/server/
        [ -e $run/server/default.lyt ] || echo "default layout" > $run/server/default.lyt
        [ -n "${KEEP_APP:-}" ] || rm -rf $run/app
        mkdir -p $run/app
        cp 002_dalvifen/src/bin/Debug/net48/{*.exe,*.dll,*.config,*.so} $run/app/
        mono stubs/update-server/bin/Debug/net48/update-server.exe 0 $run/server > $run/server.log &
        server=$!
        port=
        for i in $(seq 100); do
            port=$(sed -n 's/^listening on 127.0.0.1:\([0-9]*\).*/\1/p' $run/server.log)
            [ -n "$port" ] && break
            sleep 0.1
        done
        (cd $run/app && http_proxy=http://127.0.0.1:$port mono dalvifen.exe "$@")
        status=$?
        for i in $(seq 100); do [ -e $run/app/norsavik.log ] && break; sleep 0.1; done
        sleep 1
        kill $server
        cat $run/server.log $run/app/norsavik.log
        exit $status ;;
    *)
        echo "usage: ./start.sh dalvifen|CTDROPDATELib|alveRa [input...]" >&2
        exit 2 ;;
esac
