#!/usr/bin/env bash
# Builds and starts the site as start.sh does, on a fresh database folder, runs the tests against it
# and stops all it started.
set -eu
root=$(cd "$(dirname "$0")" && pwd)
data=$(mktemp -d)
"$root/start.sh" "$data" > "$data/site.log" 2>&1 &
site=$!
trap 'kill $site 2>/dev/null; wait $site 2>/dev/null; rm -rf "$data"' EXIT
until curl -sf -o /dev/null http://127.0.0.1:8080/Test.aspx; do
  kill -0 $site 2>/dev/null || { cat "$data/site.log"; exit 1; }
  sleep 1
done
VP_DATA="$data" VP_DB="$root/db" dotnet test "$root/tests/VentasPartner.Tests.vbproj"
