#!/usr/bin/env bash
# meter-line.sh - starts a stand-in for the vortex flow meter on a pty pair (no real meter here).
#   meter-line.sh [start]   build stubs/bin/ptyfix.so and the stand-in if missing, then start
#                           socat (program side /dev/ttyACM0 <-> /tmp/meter-line) and the meter
#                           (a socat still running from an earlier start is kept, so the program's
#                           open port stays good; only the meter is restarted)
#   meter-line.sh stop      stop the socat and meter that this script started (pid files in stubs/bin/)
#   meter-line.sh stop-meter  stop only the meter: the line stays open and nothing answers
# May be sourced (it then only returns) or called. Sets PTYFIX_SO (the shim's path) when sourced.
# Env: METER_PORT (default /dev/ttyACM0), METER_LINE (default /tmp/meter-line),
#      METER_BAUD (default 9600), METER_ARGS (e.g. -v; the meter log is stubs/bin/meter.log).

_meter_line() {
    local dir bin port line exe pid i
    dir="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
    bin="$dir/bin"
    port="${METER_PORT:-/dev/ttyACM0}"
    line="${METER_LINE:-/tmp/meter-line}"
    exe="$dir/MeterStandIn/bin/Release/net48/MeterStandIn.exe"
    mkdir -p "$bin"
    PTYFIX_SO="$bin/ptyfix.so"

    # keep a running socat on start, and on stop-meter
    local keep=""
    if [ "${1:-start}" = stop-meter ]; then keep=socat; fi
    if [ "${1:-start}" = start ] && [ -e "$port" ] && [ -e "$line" ] && [ -f "$bin/socat.pid" ] &&
        tr '\0' ' ' < "/proc/$(cat "$bin/socat.pid")/cmdline" 2>/dev/null | grep -qF "link=$port"; then keep=socat; fi

    # stop what an earlier run started (only if the pid still is that program)
    for i in meter socat; do
        if [ "$i" != "$keep" ] && [ -f "$bin/$i.pid" ]; then
            pid="$(cat "$bin/$i.pid")"
            if [ -n "$pid" ] && tr '\0' ' ' < "/proc/$pid/cmdline" 2>/dev/null | grep -q -e socat -e MeterStandIn; then
                kill "$pid" 2>/dev/null
                for _ in 1 2 3 4 5 6 7 8 9 10; do kill -0 "$pid" 2>/dev/null || break; sleep 0.1; done
            fi
            rm -f "$bin/$i.pid"
        fi
    done
    [ "${1:-start}" = stop ] && { echo "meter-line: stopped"; return 0; }
    [ "${1:-start}" = stop-meter ] && { echo "meter-line: meter stopped, line kept"; return 0; }

    # build the shim and the stand-in if missing or older than their sources
    if [ ! -f "$PTYFIX_SO" ] || [ "$dir/ptyfix.c" -nt "$PTYFIX_SO" ]; then
        gcc -shared -fPIC -o "$PTYFIX_SO" "$dir/ptyfix.c" -ldl || { echo "meter-line: gcc failed" >&2; return 1; }
    fi
    if [ ! -f "$exe" ] || [ -n "$(find "$dir/MeterStandIn" -maxdepth 1 \( -name '*.vb' -o -name '*.vbproj' \) -newer "$exe")" ]; then
        dotnet build "$dir/MeterStandIn" -c Release -nologo -v q > "$bin/build.log" 2>&1 \
            || { echo "meter-line: build failed, see $bin/build.log" >&2; return 1; }
    fi

    # the pty pair; the program opens $port, the meter $line
    if [ -z "$keep" ]; then
        rm -f "$port" "$line"
        setsid sh -c "echo \$\$ > '$bin/socat.pid'; exec socat pty,raw,echo=0,link='$port' pty,raw,echo=0,link='$line'" \
            > "$bin/socat.log" 2>&1 < /dev/null &
    fi
    for _ in $(seq 50); do [ -e "$port" ] && [ -e "$line" ] && break; sleep 0.1; done
    [ -e "$port" ] && [ -e "$line" ] || { echo "meter-line: socat did not make $port / $line" >&2; return 1; }

    # the meter, on the far end; wait until it holds the pty open
    # shellcheck disable=SC2086
    setsid sh -c "echo \$\$ > '$bin/meter.pid'; LD_PRELOAD='$PTYFIX_SO' exec mono '$exe' '$line' '${METER_BAUD:-9600}' ${METER_ARGS:-}" \
        > "$bin/meter.log" 2>&1 < /dev/null &
    local pts; pts="$(readlink -f "$line")"
    for _ in $(seq 100); do
        pid="$(cat "$bin/meter.pid" 2>/dev/null)"
        [ -n "$pid" ] && ls -l "/proc/$pid/fd" 2>/dev/null | grep -q -- "$pts\$" && break
        sleep 0.1
    done
    ls -l "/proc/$pid/fd" 2>/dev/null | grep -q -- "$pts\$" || { echo "meter-line: meter did not open $line, see $bin/meter.log" >&2; return 1; }
    echo "meter-line: $port <-> $line, meter pid $pid"
}

if [ "${BASH_SOURCE[0]}" != "$0" ]; then
    _meter_line "$@"
    export PTYFIX_SO
else
    _meter_line "$@"
    exit $?
fi
