#!/usr/bin/env bash
# Starts the program with its stand-ins: builds, starts the results server stand-in on
# 127.0.0.1:$PORT, points the SkytteOnline.ini beside the program at it and at a copy of the
# scoring program's stand-in folder ($RUN/orion), and runs the program under Mono.
set -e
cd "$(dirname "$0")/.."
PORT=${PORT:-8765}
RUN=${RUN:-/tmp/skytteonline}
dotnet build SkytteOnlineGALNEREL.sln -v q -nologo
BIN=src/bin/Debug/net48
[ -d "$RUN/orion" ] || { mkdir -p "$RUN"; cp -r stubs/orion "$RUN/orion"; }
mono stubs/SkytteOnlineServer/bin/Debug/net48/SkytteOnlineServer.exe "$PORT" "${COMP0EDIT:-0}" &
SERVER=$!
trap 'kill $SERVER' EXIT
sed -i -e "s|^OrionINI=.*|OrionINI=$RUN/orion/|" -e "s|^Path_datafiles=.*|Path_datafiles=$RUN/orion/data/|" \
    -e "s|^Path_startlist=.*|Path_startlist=$RUN/orion/data/|" -e "s|^Upload_URL=.*|Upload_URL=http://127.0.0.1:$PORT/|" "$BIN/SkytteOnline.ini"
MONO_IOMAP=all mono "$BIN/SkytteOnlineGALNEREL.exe"
