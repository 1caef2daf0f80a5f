#!/bin/bash
# Stops the servers that ./start.sh started (RUN as given to it).
cd "$(dirname "$0")"
RUN=$(realpath -m "${RUN:-.run}")
kill "$(cat "$RUN/nginx.pid")" "$(cat "$RUN/fastcgi.pid")"
