#!/usr/bin/env bash
# Installs what is missing, then builds the native replacements (stubs/), every part in
# AVCHDConverter.sln and the tests, and copies the replacements beside the program and the tests.
set -e
cd "$(dirname "$0")/.."
need=""
command -v mono >/dev/null || need="$need mono-complete"
command -v xvfb-run >/dev/null || need="$need xvfb"
command -v xauth >/dev/null || need="$need xauth"
command -v ffmpeg >/dev/null || need="$need ffmpeg"
command -v gcc >/dev/null || need="$need gcc"
command -v fc-match >/dev/null || need="$need fontconfig"
[ -f /usr/include/X11/Xlib.h ] || need="$need libx11-dev"
if [ -n "$need" ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $need >/dev/null
fi
if [ -f stubs/Makefile ]; then make -s -C stubs; fi
dotnet build AVCHDConverter.sln -nologo -v q -clp:ErrorsOnly
for out in AVCHDConverter/src/bin/Debug tests/bin/Debug; do
  # -u: a running copy of the program keeps its libraries (rewriting one it has loaded crashes it).
  if [ -d "$out" ] && [ -d stubs/lib ]; then cp -u stubs/lib/*.so "$out"/; fi
done
