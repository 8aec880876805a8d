#!/bin/bash
# Builds and starts the program under Mono, with the stand-in web server on 127.0.0.1:8765 behind it.
# Arguments are passed on to the program (a compilation, a disc image or files to add).
set -euo pipefail
cd "$(dirname "$0")"
./printer.sh
dotnet build src/CDBurnerXPPro.vbproj -o out/app
dotnet build stubs/WebServer/WebServer.vbproj -o out/webserver
mkdir -p out/webserver-data/update
[ -f out/webserver-data/update/version.txt ] || printf '1.0.0.0\nsetup.exe\n' > out/webserver-data/update/version.txt
mono out/webserver/WebServer.exe out/webserver-data 8765 &
server=$!
trap 'kill $server' EXIT
CDBXP_WEB_URL=http://127.0.0.1:8765/ MONO_IOMAP=all mono out/app/CDBurnerXPPro.exe "$@"
