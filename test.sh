#!/bin/bash
# The test command: starts the site (./start.sh: build, PostgreSQL, fastcgi-mono-server4, nginx),
# runs the library tests and the page tests against it, then stops what it started.
set -u
cd "$(dirname "$0")"
if ! command -v chromium >/dev/null; then
    apt-get update && DEBIAN_FRONTEND=noninteractive apt-get install -y chromium
fi
./start.sh || exit 1
status=0
dotnet test tests/LibTests || status=1
dotnet test tests/PageTests || status=1
./start.sh stop
exit $status
