#!/usr/bin/env bash
# Builds the program, its stand-ins and the tests, then runs the tests under Mono and Xvfb.
# Mono may crash or hang in form finalizers once the runner has printed its summary, so the run is
# judged by that summary and ended once it is printed.
set -uo pipefail
cd "$(dirname "$0")"
dotnet build SolroLor.Tests.vbproj -nologo -v q || exit 1
cd bin/Debug/net48
export MONO_IOMAP=all LD_PRELOAD="$PWD/libptyshim.so"
: > xunit.log
setsid xvfb-run -a -s "-screen 0 1280x1024x24" mono xunit.console.exe SolroLor.Tests.dll -noappdomain -parallel none "$@" > xunit.log 2>&1 &
pid=$!
tail -f --pid=$pid xunit.log &
while kill -0 $pid 2>/dev/null && ! grep -q "Total: .*Time:" xunit.log; do sleep 1; done
sleep 3
kill -- -$pid 2>/dev/null
wait $pid 2>/dev/null
summary=$(sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' xunit.log)
[ -n "$summary" ] || { echo "the test runner ended without a summary"; exit 1; }
read -r t e f s <<< "$summary"
echo "$((t - e - f - s)) passed, $((e + f)) failed, $s skipped"
[ $((e + f)) -eq 0 ]
