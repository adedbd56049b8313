#!/usr/bin/env bash
# Builds everything (scripts/build.sh installs what is missing) and runs the xunit tests under Mono
# inside Xvfb; the last line is "N passed, N failed" and the exit code is non-zero on any failure.
set -e
cd "$(dirname "$0")/.."
bash scripts/build.sh
# The runner runs from the tests' folder, so Application.StartupPath is that folder, as it is the program's.
cp ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.{console.exe,console.exe.config,runner.*.dll} tests/bin/Debug/
runner=tests/bin/Debug/xunit.console.exe
set +e
rm -f tests/bin/TestResults.xml
MONO_IOMAP=all LD_PRELOAD="$PWD/stubs/lib/libwinpath.so" PATH="$PWD/stubs/bin:$PATH" xvfb-run -a mono "$runner" tests/bin/Debug/AVCHDConverter.Tests.dll \
  -noshadow -parallel none -xml tests/bin/TestResults.xml
code=$?
set -e
python3 - tests/bin/TestResults.xml <<'PY'
import sys, xml.etree.ElementTree as ET
a = ET.parse(sys.argv[1]).getroot().find('assembly')
passed, failed = int(a.get('passed')), int(a.get('failed')) + int(a.get('errors', 0))
print(f"{passed} passed, {failed} failed" + (f", {a.get('skipped')} skipped" if int(a.get('skipped')) else ""))
PY
exit $code
