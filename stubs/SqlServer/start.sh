# Sourced by test.sh and example/run.sh from the project's root: builds the SQL Server stand-in,
# starts it on a free port with a fresh database for as long as the calling script runs, and
# exports its connection string as SPRINT05_SQL.
dotnet build stubs/SqlServer/SqlServer.vbproj -c Release -nologo -v q -clp:ErrorsOnly
data=$(mktemp -d)
port=$(python3 -c 'import socket; s = socket.socket(); s.bind(("127.0.0.1", 0)); print(s.getsockname()[1])')
dotnet stubs/SqlServer/bin/Release/net10.0/SqlServer.dll "$port" "$data/SPrint05.db" > "$data/server.log" 2>&1 &
server=$!
trap 'kill $server 2>/dev/null; rm -rf "$data"' EXIT
for _ in $(seq 100); do grep -q ready "$data/server.log" && break; sleep 0.2; done
export SPRINT05_SQL="Data Source=127.0.0.1,$port;User ID=sa;Password=stand-in;Initial Catalog=SPrint05"
