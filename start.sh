#!/usr/bin/env bash
# Starts the program under Mono against the stand-in meter: builds it, starts the serial line
# (socat) and the stand-in meter (stubs/meter-line.sh) and a printer queue (stubs/printer.sh),
# then runs the program with the pty shim.
# Headless: start Xvfb and set DISPLAY first (see README).
set -u
cd "$(dirname "$0")"
dotnet build src -nologo -v q || exit 1
source stubs/meter-line.sh start || exit 1
source stubs/printer.sh start || exit 1
LD_PRELOAD="$PTYFIX_SO" MONO_IOMAP=all mono src/bin/Debug/net48/VortexCommunicationUtility.exe
bash stubs/meter-line.sh stop
source stubs/printer.sh stop
