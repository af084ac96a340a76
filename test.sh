#!/usr/bin/env bash
# Builds everything and runs the tests under Xvfb against the serial device stand-ins.
set -u
cd "$(dirname "$0")"
stubs/start-devices.sh || exit 1
LD_PRELOAD=$PWD/stubs/ptyfix.so MONO_IOMAP=all xvfb-run -a dotnet test tests/Tests.vbproj 2>&1 | tee test.log
rc=${PIPESTATUS[0]}
pkill -f "link=/dev/ttyUSB[01] "
sed -n 's/.*Failed: *\([0-9]*\), Passed: *\([0-9]*\), Skipped: *\([0-9]*\).*/Tests: \2 passed, \1 failed, \3 skipped/p' test.log
exit $rc
