#!/bin/bash
# Builds, serves a copy of the site on 127.0.0.1:$TEST_PORT (default 8090), runs the tests
# against it, and stops it.
set -e
cd "$(dirname "$0")"
export PORT=${TEST_PORT:-8090} SITE=$(mktemp -d)/site RUN=$(mktemp -d)
trap ./stop.sh EXIT
./start.sh
SITE_URL=http://127.0.0.1:$PORT SITE_DIR=$SITE dotnet test tests/App.Tests.vbproj
