#!/usr/bin/env bash
# Installs what is missing (Mono, Xvfb), builds SPrint05 with its tests, and runs them under Mono.
set -euo pipefail
cd "$(dirname "$0")"
if ! dpkg -s mono-complete xvfb xauth >/dev/null 2>&1; then
  apt-get update
  DEBIAN_FRONTEND=noninteractive apt-get install -y mono-complete xvfb xauth
fi
dotnet build stubs/SqlServer/SqlServer.vbproj -c Release -nologo -v q -clp:ErrorsOnly
dotnet build tests/SPrint05.Tests.vbproj -c Release -nologo -v q -clp:ErrorsOnly
# The SQL Server stand-in, on a free port with a fresh database, for as long as the tests run.
data=$(mktemp -d)
port=$(python3 -c 'import socket; s = socket.socket(); s.bind(("127.0.0.1", 0)); print(s.getsockname()[1])')
dotnet stubs/SqlServer/bin/Release/net10.0/SqlServer.dll "$port" "$data/SPrint05.db" > "$data/server.log" 2>&1 &
server=$!
trap 'kill $server 2>/dev/null; rm -rf "$data"' EXIT
for _ in $(seq 100); do grep -q ready "$data/server.log" && break; sleep 0.2; done
export SPRINT05_SQL="Data Source=127.0.0.1,$port;User ID=sa;Password=stand-in;Initial Catalog=SPrint05"
runner=$(dotnet msbuild tests/SPrint05.Tests.vbproj -getProperty:Pkgxunit_runner_console)/tools/net48/xunit.console.exe
log="$data/tests.log"
status=0
xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" tests/bin/Release/net48/SPrint05.Tests.dll -parallel none ${XUNIT_ARGS:-} | tee "$log" || status=$?
awk -F'[:,] *' '/Total:/ { print $2 - $4 - $6 - $8 " passed, " $4 + $6 " failed, " $8 " skipped" }' "$log"
exit $status
