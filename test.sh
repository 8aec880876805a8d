#!/bin/bash
# Installs what is missing, builds the program, its library, the stand-ins and the tests, and runs the tests.
set -euo pipefail
cd "$(dirname "$0")"
missing=""
command -v mono >/dev/null && [ -d /usr/lib/mono/4.8-api ] || missing="$missing mono-devel"
command -v xvfb-run >/dev/null || missing="$missing xvfb"
command -v xauth >/dev/null || missing="$missing xauth"
command -v xclip >/dev/null || missing="$missing xclip"
command -v xdotool >/dev/null || missing="$missing xdotool"
if [ -n "$missing" ]; then
    apt-get update
    DEBIAN_FRONTEND=noninteractive apt-get install -y $missing
fi
./printer.sh
dotnet build stubs/WebServer/WebServer.vbproj -o out/webserver
dotnet build tests/Tests.vbproj -o out/tests
export MONO_IOMAP=all
export XDG_CONFIG_HOME="$(mktemp -d)"
runner=$(find ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48 -name xunit.console.exe | head -1)
# Each test class runs in a runner of its own: the virtual recorders, the media watcher and the settings are
# shared state of the process. A window left open would wait forever; the time limit turns that into a failure.
failed=0
for class in $(grep -ho "^Public Class [A-Za-z]*Tests" tests/*.vb | awk '{print $3}'); do
    timeout 600 xvfb-run -a mono out/tests/Tests.exe "$runner" -noappdomain -class "Tests.$class" "$@" || failed=1
done
exit $failed
