#!/bin/sh
# Stand-in for the serial cable (null modem) between 001 (register side) and 005 (dispenser
# simulator). socat links two pseudo-terminals; their ends appear as DIR/COM1 (005's port) and
# DIR/COM2 (001's port). Mono's SerialPort takes such a path (or, run inside DIR, the bare name)
# as its port name; the program using an end needs LD_PRELOAD=stubs/serial/ptyshim.so (absolute
# path), see ptyshim.c. Usage: stubs/serial/link.sh [DIR]  (default: $TMPDIR/serial-link).
# Prints the two ends; socat keeps running in the background, its pid in DIR/socat.pid.
set -e
dir=${1:-${TMPDIR:-/tmp}/serial-link}
mkdir -p "$dir"
dir=$(cd "$dir" && pwd)
if ! { [ -f "$dir/socat.pid" ] && kill -0 "$(cat "$dir/socat.pid")" 2>/dev/null; }; then
    rm -f "$dir/COM1" "$dir/COM2"
    socat pty,raw,echo=0,link="$dir/COM1" pty,raw,echo=0,link="$dir/COM2" </dev/null >/dev/null 2>&1 &
    echo $! >"$dir/socat.pid"
    i=0
    while [ ! -e "$dir/COM1" ] || [ ! -e "$dir/COM2" ]; do
        i=$((i + 1)); [ $i -le 50 ] || { echo "socat did not start" >&2; exit 1; }
        sleep 0.1
    done
fi
echo "$dir/COM1"
echo "$dir/COM2"
