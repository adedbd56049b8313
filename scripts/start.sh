#!/usr/bin/env bash
# Builds everything (scripts/build.sh installs what is missing) and starts the program under Mono,
# inside Xvfb when there is no display.
set -e
cd "$(dirname "$0")/.."
bash scripts/build.sh
exe=AVCHDConverter/src/bin/Debug/AVCHDConverter.exe
if [ ! -f "$exe" ]; then echo "AVCHDConverter is not built yet (see README)"; exit 1; fi
export MONO_IOMAP=all LD_PRELOAD="$PWD/stubs/lib/libwinpath.so" PATH="$PWD/stubs/bin:$PATH"
cd "$(dirname "$exe")"
# Mono names every other Mono program after the runtime's file, so the program's check for a copy
# already running (Program.vb CheckRuning) only meets one started from a runtime copy named after it.
# A symlink doesn't do (/proc resolves it); -u leaves a copy that is running alone.
cp -u "$(readlink -f "$(command -v mono)")" AVCHDConverter
if [ -n "$DISPLAY" ]; then exec ./AVCHDConverter AVCHDConverter.exe "$@"; else exec xvfb-run -a ./AVCHDConverter AVCHDConverter.exe "$@"; fi
