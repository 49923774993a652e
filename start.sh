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
    *)
        echo "usage: ./start.sh dalvifen|CTDROPDATELib|alveRa [input...]" >&2
        exit 2 ;;
esac
