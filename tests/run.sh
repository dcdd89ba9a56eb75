#!/usr/bin/env bash
# Builds the program, the stand-ins and the tests, then runs the tests under Mono with a
# display (Xvfb when none is set) and the serial-line shim; ends with "N passed, N failed".
set -uo pipefail
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :97 -screen 0 1280x1024x24 >/dev/null 2>&1 &
  xvfb=$!
  trap 'kill $xvfb 2>/dev/null' EXIT
  export DISPLAY=:97
fi
mkdir -p stubs/bin
gcc -shared -fPIC -o stubs/bin/ptyfix.so stubs/ptyfix.c -ldl || exit 1
dotnet build stubs/MeterStandIn -c Release -v q --nologo >/dev/null || exit 1
out=$(mktemp)
LD_PRELOAD="$PWD/stubs/bin/ptyfix.so" dotnet test tests/VortexCommunicationUtility.Tests.vbproj --nologo 2>&1 | tee "$out"
code=${PIPESTATUS[0]}
bash stubs/meter-line.sh stop >/dev/null
passed=$(grep -oE "Passed: +[0-9]+" "$out" | tail -1 | grep -oE "[0-9]+")
failed=$(grep -oE "Failed: +[0-9]+" "$out" | tail -1 | grep -oE "[0-9]+")
echo "${passed:-0} passed, ${failed:-0} failed"
[ "$code" -eq 0 ] && [ "${failed:-0}" -eq 0 ] && [ "${passed:-0}" -gt 0 ]
