#!/bin/sh
# Builds the program, the SQL Server stand-in and the tests, then runs the tests under Mono and
# Xvfb. The tests start and stop the stand-in themselves.
set -e
cd "$(dirname "$0")"
dotnet build TipNote.slnx
MONO_IOMAP=all xvfb-run -a mono "${NUGET_PACKAGES:-$HOME/.nuget/packages}/nunit.consolerunner/3.16.3/tools/nunit3-console.exe" tests/bin/Debug/net48/TipNote.Tests.dll --noresult
