#!/bin/sh
# Null-modem stand-in: links two serial ports, $NULLMODEM_A and $NULLMODEM_B (default /dev/ttyS90
# and /dev/ttyS91), as a socat pty pair that Mono's SerialPort.GetPortNames lists, and builds
# ptyshim.so, which Mono processes need in LD_PRELOAD to open them.
#   eval "$(stubs/nullmodem/nullmodem.sh start)"   # starts socat, exports LD_PRELOAD
#   stubs/nullmodem/nullmodem.sh stop
# Needs write access to /dev. Start it before anything calls GetPortNames.
set -e
dir=$(cd "$(dirname "$0")" && pwd)
a=${NULLMODEM_A:-/dev/ttyS90}
b=${NULLMODEM_B:-/dev/ttyS91}
pidfile=${TMPDIR:-/tmp}/nullmodem-$(basename "$a").pid
case "$1" in
start)
    gcc -shared -fPIC -O2 -o "$dir/ptyshim.so" "$dir/ptyshim.c" -ldl >&2
    rm -f "$a" "$b"
    socat pty,raw,echo=0,link="$a" pty,raw,echo=0,link="$b" </dev/null >/dev/null 2>&1 &
    echo $! >"$pidfile"
    i=0
    while [ ! -e "$a" ] || [ ! -e "$b" ]; do
        i=$((i + 1)); [ $i -le 50 ] || { echo "nullmodem: $a/$b did not appear" >&2; exit 1; }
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
