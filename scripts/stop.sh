#!/usr/bin/env bash
# Stops the site's nginx and FastCGI server.
. "$(dirname "$0")/settings.sh"
for name in nginx fastcgi; do
  [ -f "$RUN/$name.pid" ] && kill "$(cat "$RUN/$name.pid")" 2>/dev/null
  rm -f "$RUN/$name.pid"
done
true
