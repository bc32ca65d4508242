#!/usr/bin/env bash
# Builds and starts the site (scripts/start.sh), then builds and runs the tests against it under Mono.
set -euo pipefail
. "$(dirname "$0")/settings.sh"
"$ROOT/scripts/start.sh"
trap '"$ROOT/scripts/stop.sh"' EXIT
dotnet build "$ROOT/tests/LabResult.Tests/LabResult.Tests.vbproj" -nologo -v:q
packages=$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')
mkdir -p "$ROOT/tests/results"
SITE_URL=http://127.0.0.1:$SITE_PORT WEB_CONFIG=$ROOT/src/web.config mono "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
  "$ROOT/tests/LabResult.Tests/bin/Debug/net48/LabResult.Tests.dll" -noshadow -xml "$ROOT/tests/results/results.xml" "$@"
