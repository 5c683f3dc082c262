#!/bin/bash
# Builds the program, its stand-ins and the tests, then runs the tests under Xvfb (see README).
set -e -o pipefail
cd "$(dirname "$0")"
if [ -z "$DISPLAY" ]; then
    exec xvfb-run -a -s "-screen 0 1600x900x24" bash "$PWD/$(basename "$0")" "$@"
fi
dotnet build tests/FensaNex.Tests.vbproj -nologo -v q
out="$PWD/tests/bin/Debug/net48"
export PATH="$PWD/stubs:$PATH" MONO_IOMAP=all
cd "$out"
# Mono 6.8 at times aborts while it shuts down, after the summary (an assertion in the class
# init of ThreadAbortException); the summary decides.
LD_PRELOAD="$out/libptyioctl.so $out/libuser32.DLL.so" timeout 1800 mono FensaNex.Tests.exe -noColor | tee test.log || true
# The closing line in the plain form: N passed, N failed. No summary or a failure fails the run.
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\), Not Run: \([0-9]*\).*/\1 \2 \3 \4 \5/p' test.log |
    awk '{ print $1 - $2 - $3 - $4 - $5 " passed, " $2 + $3 " failed"; failed = $2 + $3 + $5 } END { exit NR != 1 || failed > 0 }'
