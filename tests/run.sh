#!/usr/bin/env bash
# Builds the program, its stand-ins and the tests, then runs the tests under Mono and Xvfb.
set -uo pipefail
cd "$(dirname "$0")"
dotnet build SolroLor.Tests.vbproj -nologo -v q || exit 1
cd bin/Debug/net48
export MONO_IOMAP=all LD_PRELOAD="$PWD/libptyshim.so"
xvfb-run -a -s "-screen 0 1280x1024x24" mono xunit.console.exe SolroLor.Tests.dll -noappdomain -parallel none "$@" | tee xunit.log
rc=${PIPESTATUS[0]}
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' xunit.log |
  while read -r t e f s; do echo "$((t - e - f - s)) passed, $((e + f)) failed, $s skipped"; done
exit "$rc"
