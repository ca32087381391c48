#!/bin/sh
# Null-modem stand-in: links /dev/ttyS90 and /dev/ttyS91 (a socat pty pair, listed by Mono's
# SerialPort.GetPortNames) and builds ptyshim.so, which Mono processes need in LD_PRELOAD to open them.
#   eval "$(stubs/nullmodem/nullmodem.sh start)"   # starts socat, exports LD_PRELOAD
#   stubs/nullmodem/nullmodem.sh stop
# Needs write access to /dev (root). The socat pid is kept in $NULLMODEM_PID_FILE.
set -e
dir=$(cd "$(dirname "$0")" && pwd)
pidfile=${NULLMODEM_PID_FILE:-${TMPDIR:-/tmp}/nullmodem.pid}
case "$1" in
start)
    gcc -shared -fPIC -O2 -o "$dir/ptyshim.so" "$dir/ptyshim.c" -ldl >&2
    rm -f /dev/ttyS90 /dev/ttyS91
    socat pty,raw,echo=0,link=/dev/ttyS90 pty,raw,echo=0,link=/dev/ttyS91 </dev/null >/dev/null 2>&1 &
    echo $! >"$pidfile"
    i=0
    while [ ! -e /dev/ttyS90 ] || [ ! -e /dev/ttyS91 ]; do
        i=$((i + 1)); [ $i -le 50 ] || { echo "nullmodem: links did not appear" >&2; exit 1; }
        sleep 0.1
    done
    echo "export LD_PRELOAD=$dir/ptyshim.so"
    ;;
stop)
    [ -f "$pidfile" ] && kill "$(cat "$pidfile")" 2>/dev/null || true
    rm -f "$pidfile"
    ;;
*)
    echo "usage: $0 start|stop" >&2; exit 2
    ;;
esac
