#!/bin/bash
# Builds the program, the stand-ins and the tests, and runs the tests under Mono and Xvfb on
# MariaDB (the tests build their own database, D3CLINIC_TEST, from src/schema/*.sql).
set -e
cd "$(dirname "$0")/.."
scripts/setup.sh
dotnet build tests/Clinicas.Tests.vbproj -c Release -nologo -v q
RUNNER=$(ls -d ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48)/xunit.console.exe
export LANG=es_ES.UTF-8 MONO_IOMAP=all
xvfb-run -a mono "$RUNNER" tests/bin/Release/net48/Clinicas.Tests.dll -noshadow -noappdomain "$@"
