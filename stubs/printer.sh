#!/usr/bin/env bash
# printer.sh - stand-in for a printer (these machines have none): CUPS with a PDF queue (cups-pdf).
# Source it: `source stubs/printer.sh start` starts cupsd when it is not running and, when lpstat
# shows no printer, adds the queue PDF (cups-pdf) as the default; it sets CUPSD_PID only when it
# started cupsd. `printer.sh stop` (sourced) then stops that cupsd and no other.

_printer() {
    if [ "${1:-start}" = stop ]; then
        [ -n "${CUPSD_PID:-}" ] && kill "$CUPSD_PID" 2>/dev/null
        CUPSD_PID=""
        return 0
    fi
    lpstat -p 2>/dev/null | grep -q . && return 0
    if ! lpstat -r 2>/dev/null | grep -q "is running"; then
        setsid cupsd -f > /dev/null 2>&1 < /dev/null &
        CUPSD_PID=$!
        for _ in $(seq 50); do lpstat -r 2>/dev/null | grep -q "is running" && break; sleep 0.1; done
    fi
    lpstat -p 2>/dev/null | grep -q . && return 0
    lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null && lpadmin -d PDF ||
        { echo "printer: no printer queue could be made" >&2; return 1; }
}

_printer "$@"
