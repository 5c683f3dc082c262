#!/bin/bash
# Builds and starts the program under Xvfb with its stand-ins (see README).
# Usage: ./start.sh [units]   units served by the device stand-in, 1 to 4 (default 1); 0: no device.
set -e
cd "$(dirname "$0")"
if [ -z "$DISPLAY" ]; then
    exec xvfb-run -a -s "-screen 0 1600x900x24" bash "$PWD/$(basename "$0")" "$@"
fi
dotnet build src/FensaNex.vbproj -v q -nologo
out="$PWD/src/bin/Debug/net48"
export PATH="$PWD/stubs:$PATH" MONO_IOMAP=all
if [ "${1:-1}" != 0 ]; then
    # The device stand-in stops when this script ends and its input closes.
    (cd "$out" && exec mono Stubs.exe "${1:-1}") < <(while kill -0 $$ 2>/dev/null; do sleep 1; done) &
    sleep 2
fi
cd "$out"
LD_PRELOAD="$out/libptyioctl.so $out/libuser32.DLL.so" mono FensaNex.exe
