#!/usr/bin/env bash
# Installs what is missing (Mono, Xvfb), builds SPrint05 with its tests, starts the SQL Server
# stand-in, and runs the tests under Mono.
set -euo pipefail
cd "$(dirname "$0")"
if ! dpkg -s mono-complete xvfb xauth >/dev/null 2>&1; then
  apt-get update
  DEBIAN_FRONTEND=noninteractive apt-get install -y mono-complete xvfb xauth
fi
dotnet build tests/SPrint05.Tests.vbproj -c Release -nologo -v q -clp:ErrorsOnly
source stubs/SqlServer/start.sh
runner=$(dotnet msbuild tests/SPrint05.Tests.vbproj -getProperty:Pkgxunit_runner_console)/tools/net48/xunit.console.exe
log="$data/tests.log"
status=0
xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" tests/bin/Release/net48/SPrint05.Tests.dll -parallel none | tee "$log" || status=$?
awk -F'[:,] *' '/Total:/ { print $2 - $4 - $6 - $8 " passed, " $4 + $6 " failed, " $8 " skipped" }' "$log"
exit $status
