#!/usr/bin/env bash
# Builds everything, starts the site (scripts/start.sh), runs every test under Mono, then stops
# what it started. Exits non-zero when a test fails.
set -euo pipefail
root=$(cd "$(dirname "$0")/.." && pwd)
cd "$root"
trap '"$root/scripts/stop.sh"' EXIT
scripts/start.sh
dotnet build tests/Tests.vbproj -nologo -v:q
runner=$(ls -d "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
mono "$runner" tests/bin/Tests.dll
