#!/usr/bin/env bash
# Builds LanviTix and its tests, starts the SQL Server stand-in on a test port and runs the tests
# under Xvfb, with a settings registry of their own (Mono keeps it under $HOME/.mono).
set -eu
cd "$(dirname "$0")/.."
port=14331
dotnet build stubs/SqlStandIn/SqlStandIn.vbproj -nologo -v q
dotnet build tests/LanviTix.Tests.vbproj -nologo -v q
mono stubs/SqlStandIn/bin/Debug/net48/SqlStandIn.exe $port stubs/SqlStandIn &
sql=$!
home=$(mktemp -d)
trap 'kill $sql; rm -rf "$home"' EXIT
for i in $(seq 100); do (echo > /dev/tcp/127.0.0.1/$port) 2>/dev/null && break; sleep 0.2; done
HOME=$home LANVITIX_TEST_SQLSVR=127.0.0.1,$port xvfb-run -a dotnet test tests/LanviTix.Tests.vbproj --no-build
