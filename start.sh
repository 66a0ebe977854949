#!/bin/sh
# Starts the program with what it needs from stubs/: builds if needed, points SPSDPath and SPSMPath
# of the built VisualSPSM.exe.config at stubs/SPSD and stubs/SPSM, puts stubs' programs on PATH,
# and runs it under Mono (under xvfb-run when there is no display). Arguments go to the program.
set -e
cd "$(dirname "$0")"
ROOT=$(pwd)
BIN="$ROOT/src/bin/Debug/net48"
if [ ! -f "$BIN/VisualSPSM.exe" ] || [ -n "$(find src -newer "$BIN/VisualSPSM.exe" -type f ! -path '*/bin/*' ! -path '*/obj/*' | head -1)" ]; then
  dotnet build src -v q -nologo
fi
if [ ! -f stubs/StandIns/bin/StandIns.exe ] || [ -n "$(find stubs/StandIns -maxdepth 1 -newer stubs/StandIns/bin/StandIns.exe -type f | head -1)" ]; then
  dotnet build stubs/StandIns -v q -nologo
fi
sed -i -e "s#key=\"SPSDPath\" value=\"[^\"]*\"#key=\"SPSDPath\" value=\"$ROOT/stubs/SPSD\"#" \
       -e "s#key=\"SPSMPath\" value=\"[^\"]*\"#key=\"SPSMPath\" value=\"$ROOT/stubs/SPSM\"#" "$BIN/VisualSPSM.exe.config"
export PATH="$ROOT/stubs/bin:$PATH" MONO_IOMAP=all SPSD="$ROOT/stubs/SPSD" SPSM="$ROOT/stubs/SPSM"
cd "$BIN"
if [ -z "$DISPLAY" ]; then exec xvfb-run -a mono VisualSPSM.exe "$@"; fi
exec mono VisualSPSM.exe "$@"
