#!/usr/bin/env bash
# Installs what is missing (Mono, Chromium, ChromeDriver), builds the library and its tests, and runs them under Mono.
set -euo pipefail
cd "$(dirname "$0")"
export DOTNET_NOLOGO=1 DOTNET_CLI_TELEMETRY_OPTOUT=1
if ! command -v mono >/dev/null || ! command -v chromium >/dev/null || ! command -v chromedriver >/dev/null; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq mono-complete chromium chromium-driver >/dev/null
fi
dotnet build tests/SeleniumBasic.Tests.vbproj -v q -nologo
packages=$(dotnet nuget locals global-packages -l | sed "s/^global-packages: //")
runner="$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
status=0
log=$(mktemp)
mono "$runner" tests/bin/Debug/net48/SeleniumBasic.Tests.dll -parallel none -noshadow | tee "$log" || status=$?
# The runner's summary as the plain closing line: N passed, N failed, N skipped.
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' "$log" |
  awk '{ print $1 - $2 - $3 - $4 " passed, " $2 + $3 " failed, " $4 " skipped" }'
exit $status
