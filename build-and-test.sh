#!/usr/bin/env bash
# Builds every part and runs every test assembly under Mono (WinForms ones under Xvfb), with the
# null-modem stand-in linking /dev/ttyS90 and /dev/ttyS91. Ends with "N passed, N failed".
set -u
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build RoborunPlus.slnx -nologo -v q || { echo "0 passed, 1 failed"; exit 1; }

# Only mono gets the pty shim (LD_PRELOAD), not Xvfb.
preload=$(stubs/nullmodem/nullmodem.sh start | sed 's/^export LD_PRELOAD=//') || exit 1
trap 'stubs/nullmodem/nullmodem.sh stop' EXIT

runner=$(dirname "$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)")
passed=0; failed=0; status=0
for dll in 00*/tests/bin/Debug/net48/*.Tests.dll; do
    log=$(mktemp)
    # The runner goes beside the tests, so that the program's files (Trees\) are beside the
    # running exe, as Application.StartupPath expects.
    dir=$(dirname "$dll")
    cp -n "$runner"/xunit.console.exe* "$runner"/xunit.runner.*.dll "$dir"/
    timeout 900 xvfb-run -a -s "-screen 0 1280x1024x24" env LD_PRELOAD="$preload" mono "$dir/xunit.console.exe" "$dll" -noappdomain 2>&1 | tee "$log"
    [ "${PIPESTATUS[0]}" -eq 0 ] || status=1
    line=$(grep -E "Total: [0-9]+" "$log" | tail -n 1)
    if [ -z "$line" ]; then failed=$((failed + 1)); status=1; continue; fi
    count() { echo "$line" | grep -oE "$1: [0-9]+" | grep -oE "[0-9]+" || echo 0; }
    total=$(count Total); errors=$(count Errors); fails=$(count Failed); skipped=$(count Skipped)
    passed=$((passed + total - errors - fails - skipped)); failed=$((failed + errors + fails))
    rm -f "$log"
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ] && exit $status || exit 1
