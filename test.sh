#!/bin/sh
# Builds the program, the stand-ins and the tests, then runs every test under Mono and Xvfb.
set -e
cd "$(dirname "$0")"
ROOT=$(pwd)
if [ -f stubs/StandIns/StandIns.vbproj ]; then dotnet build stubs/StandIns -v q -nologo; fi
dotnet build tests/VisualSPSM.Tests -v q -nologo
PATH="$ROOT/stubs/bin:$PATH" MONO_IOMAP=all xvfb-run -a \
  mono tests/VisualSPSM.Tests/bin/Debug/net48/VisualSPSM.Tests.exe "$@"
