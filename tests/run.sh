#!/usr/bin/env bash
# Builds the program, the PageDirect stand-in and the tests, creates the test database afresh
# from db/schema.sql and runs the tests under Mono and Xvfb.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build tests/SyneVia.Tests.vbproj -nologo -v q
dropdb --if-exists synevia_test
createdb synevia_test
psql -q -v ON_ERROR_STOP=1 -d synevia_test -f db/schema.sql
packages=$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')
cd tests/bin/Debug/net48
xvfb-run -a mono "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" SyneVia.Tests.dll "$@"
