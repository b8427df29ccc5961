#!/bin/sh
# Builds the stand-ins in stubs/, both parts and the tests, then runs the tests under Xvfb.
set -e
cd "$(dirname "$0")"
dotnet build CALRIVIK/tests/CALRIVIK.Tests.vbproj
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
MONO_IOMAP=all xvfb-run -a -s "-screen 0 1400x900x24" mono "$runner" CALRIVIK/tests/bin/Debug/net48/CALRIVIK.Tests.dll -noshadow -appdomains denied
