#!/usr/bin/env bash
# Builds what changed and starts the program under Mono on the caller's DISPLAY, with the stand-ins of
# stubs/: the search engines' server on 127.0.0.1:$SEARCH_PORT (18931 when unset), reached through
# http_proxy, and the browser engine mono-webkit.dll (MONO_BROWSER_ENGINE=webkit, found on MONO_PATH).
# The server stops when the program exits.
# Usage: ./start.sh [YAHOO_LOCATION]   (where the stand-in Yahoo believes the user is; 東京都 when none)
set -e
cd "$(dirname "$0")"
for project in src stubs/browser stubs/search; do
    dotnet build -nologo -v q "$project"
done
port=${SEARCH_PORT:-18931}
mono stubs/search/bin/Debug/net48/SearchServer.exe "$port" "${1:-東京都}" &
trap "kill $!" EXIT
MONO_IOMAP=all MONO_BROWSER_ENGINE=webkit MONO_PATH=stubs/browser/bin/Debug/net48 http_proxy=http://127.0.0.1:$port \
    mono src/bin/Debug/net48/WindowsApplication1.exe
