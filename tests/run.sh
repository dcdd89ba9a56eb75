#!/usr/bin/env bash
# Builds the program, the stand-ins and the tests, then runs the tests under Mono with a
# display (Xvfb when none is set), a printer queue (stubs/printer.sh) and the serial-line shim;
# ends with "N passed, N failed".
set -uo pipefail
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
xvfb=""
if [ -z "${DISPLAY:-}" ]; then
  # -noreset: the server would otherwise reset whenever a test process leaves it, and a
  # class that starts during the reset cannot open the display.
  Xvfb :97 -noreset -screen 0 1280x1024x24 >/dev/null 2>&1 &
  xvfb=$!
  export DISPLAY=:97
  for i in $(seq 50); do [ -e /tmp/.X11-unix/X97 ] && break; sleep 0.2; done
fi
source stubs/printer.sh start || exit 1
trap '[ -n "$xvfb" ] && kill $xvfb 2>/dev/null; source stubs/printer.sh stop' EXIT
mkdir -p stubs/bin
gcc -shared -fPIC -o stubs/bin/ptyfix.so stubs/ptyfix.c -ldl || exit 1
dotnet build stubs/MeterStandIn -c Release -v q --nologo >/dev/null || exit 1
# One test process per test class: each class starts the program and the stand-in meter anew.
passed=0
failed=0
code=0
dotnet build tests/VortexCommunicationUtility.Tests.vbproj -v q --nologo >/dev/null || exit 1
for file in tests/*Tests.vb; do
  class=$(basename "$file" .vb)
  out=$(mktemp)
  LD_PRELOAD="$PWD/stubs/bin/ptyfix.so" dotnet test tests/VortexCommunicationUtility.Tests.vbproj --no-build --nologo \
    --filter "FullyQualifiedName~VortexCommunicationUtility.Tests.$class." 2>&1 | tee "$out"
  [ "${PIPESTATUS[0]}" -eq 0 ] || code=1
  p=$(grep -oE "Passed: +[0-9]+" "$out" | tail -1 | grep -oE "[0-9]+")
  f=$(grep -oE "Failed: +[0-9]+" "$out" | tail -1 | grep -oE "[0-9]+")
  passed=$((passed + ${p:-0}))
  failed=$((failed + ${f:-0}))
  bash stubs/meter-line.sh stop >/dev/null
done
echo "$passed passed, $failed failed"
[ "$code" -eq 0 ] && [ "$failed" -eq 0 ] && [ "$passed" -gt 0 ]
