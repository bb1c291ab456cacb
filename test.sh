#!/usr/bin/env bash
# The test command: builds, starts the site on a fresh database with start.sh, runs the xunit
# tests against it, and stops what it started, also when a test fails.
#   ./test.sh [--port N]
set -uo pipefail
root=$(cd "$(dirname "$0")" && pwd)
port=8080
if [ "${1:-}" = --port ]; then port=$2; fi

if ! command -v curl >/dev/null 2>&1; then
    apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq curl >/dev/null
fi
mkdir -p "$root/.run"
trap '"$root/start.sh" stop' EXIT
"$root/start.sh" --fresh --port "$port" >"$root/.run/start.log" 2>&1 &
starter=$!

url="http://127.0.0.1:$port/app-mod/account/login.aspx"
for _ in $(seq 1 600); do
    if ! kill -0 "$starter" 2>/dev/null; then cat "$root/.run/start.log"; echo "start.sh ended early" >&2; exit 1; fi
    [ "$(curl -s -o /dev/null -w '%{http_code}' "$url")" = 200 ] && break
    sleep 1
done
[ "$(curl -s -o /dev/null -w '%{http_code}' "$url")" = 200 ] || { cat "$root/.run/start.log"; echo "the site did not start" >&2; exit 1; }

FENDAFEN_URL="http://127.0.0.1:$port" dotnet test "$root/tests/FENDAFEN.Tests/FENDAFEN.Tests.vbproj" -nologo
