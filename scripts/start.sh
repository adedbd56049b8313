#!/usr/bin/env bash
# Builds everything (scripts/build.sh installs what is missing) and starts the program under Mono,
# inside Xvfb when there is no display.
set -e
cd "$(dirname "$0")/.."
bash scripts/build.sh
exe=006_AVCHDConverter/src/bin/Debug/AVCHDConverter.exe
if [ ! -f "$exe" ]; then echo "006_AVCHDConverter is not built yet (see README)"; exit 1; fi
export MONO_IOMAP=all LD_PRELOAD="$PWD/stubs/lib/libwinpath.so" PATH="$PWD/stubs/bin:$PATH"
cd "$(dirname "$exe")"
if [ -n "$DISPLAY" ]; then exec mono AVCHDConverter.exe "$@"; else exec xvfb-run -a mono AVCHDConverter.exe "$@"; fi
