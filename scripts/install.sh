#!/usr/bin/env bash
# Installs what a new machine lacks: Mono, its FastCGI server, nginx, PostgreSQL, and the npm packages the page loads.
set -euo pipefail
. "$(dirname "$0")/settings.sh"
need=()
command -v mono >/dev/null && command -v mcs >/dev/null || need+=(mono-devel)
command -v fastcgi-mono-server4 >/dev/null || need+=(mono-fastcgi-server4)
command -v nginx >/dev/null || [ -x /usr/sbin/nginx ] || need+=(nginx-light)
command -v pg_lsclusters >/dev/null && [ -n "$(ls /usr/lib/postgresql/*/bin/postgres 2>/dev/null)" ] || need+=(postgresql)
if [ ${#need[@]} -gt 0 ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq "${need[@]}" >/dev/null
fi
cd "$ROOT" && npm install --no-audit --no-fund --silent
