#!/usr/bin/env bash
# Starts the SQL Server stand-in with a fresh database, runs the example under Mono, and stops it.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build example/SPrint05.Example.vbproj -c Release -nologo -v q -clp:ErrorsOnly
source stubs/SqlServer/start.sh
xvfb-run -a mono example/bin/Release/net48/SPrint05.Example.exe
