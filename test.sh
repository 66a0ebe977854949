#!/bin/sh
# Builds the program, the stand-ins and the tests, then runs every test under Mono and Xvfb.
set -e
cd "$(dirname "$0")"
ROOT=$(pwd)
if [ -f stubs/StandIns/StandIns.vbproj ]; then dotnet build stubs/StandIns -v q -nologo; fi
dotnet build tests/VisualSPSM.Tests -v q -nologo
PACKAGES=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
PATH="$ROOT/stubs/bin:$PATH" MONO_IOMAP=all xvfb-run -a \
  mono "$PACKAGES/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
  tests/VisualSPSM.Tests/bin/Debug/net48/VisualSPSM.Tests.dll "$@"
