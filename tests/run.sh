#!/usr/bin/env bash
# Builds the program, its stand-ins and the tests, then runs the tests under Mono and Xvfb.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build SolroLor.Tests.vbproj -nologo -v q
cd bin/Debug/net48
export MONO_IOMAP=all LD_PRELOAD="$PWD/libptyshim.so"
xvfb-run -a -s "-screen 0 1280x1024x24" mono xunit.console.exe SolroLor.Tests.dll -noappdomain -parallel none "$@"
