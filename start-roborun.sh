#!/usr/bin/env bash
# Starts RoborunPlus under Mono. With --emulator it first links /dev/ttyS90 and /dev/ttyS91 with the
# null-modem stand-in and runs under the machine name IP700, so RoborunPlus opens the 001 device
# emulator itself (Roborun_Load) and finds it through discovery. Needs root for /dev and unshare.
cd "$(dirname "$0")"
exe=004_RoborunPlus/src/bin/Debug/net48/RoborunPlus.exe
[ -f "$exe" ] || dotnet build 004_RoborunPlus/src/RoborunPlus.vbproj -nologo -v q || exit 1
export MONO_IOMAP=all
if [ "${1:-}" = "--emulator" ]; then
    preload=$(stubs/nullmodem/nullmodem.sh start | sed 's/^export LD_PRELOAD=//') || exit 1
    trap 'stubs/nullmodem/nullmodem.sh stop' EXIT
    # X keeps its cookie under the host name: the renamed host gets a copy that fits any name.
    if [ -n "${DISPLAY:-}" ] && command -v xauth >/dev/null; then
        auth=$(mktemp)
        xauth nlist "$DISPLAY" | sed 's/^..../ffff/' | xauth -f "$auth" nmerge - 2>/dev/null
        export XAUTHORITY=$auth
    fi
    unshare -u sh -c 'hostname IP700 && LD_PRELOAD="$1" mono "$0"' "$exe" "$preload"
else
    mono "$exe"
fi
