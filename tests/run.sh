#!/usr/bin/env bash
# The tests: installs what is missing and starts the stand-ins (stubs/start.sh), builds, and runs the
# NUnit tests under Mono on the Xvfb display.
set -eu
cd "$(dirname "$0")/.."
bash stubs/start.sh
dotnet build tests/GestorDoc.Tests -nologo -v q
paquetes=$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')
DISPLAY=:99 mono "$paquetes/nunit.consolerunner/3.22.0/tools/nunit3-console.exe" \
    tests/GestorDoc.Tests/bin/Debug/net48/GestorDoc.Tests.dll --inprocess --noresult
