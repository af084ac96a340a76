#!/usr/bin/env bash
# Builds everything and runs the tests under Xvfb against the serial device stand-ins. A test that
# hangs (on a dialog it does not answer) ends the run after two minutes, which names it.
set -u
cd "$(dirname "$0")"
devices=$(stubs/start-devices.sh) || exit 1
trap 'kill $devices' EXIT
LD_PRELOAD=$PWD/stubs/ptyfix.so MONO_IOMAP=all xvfb-run -a dotnet test tests/Tests.vbproj \
    --blame-hang-timeout 2min --blame-hang-dump-type none 2>&1 | tee test.log
rc=${PIPESTATUS[0]}
sed -n 's/.*Failed: *\([0-9]*\), Passed: *\([0-9]*\), Skipped: *\([0-9]*\).*/Tests: \2 passed, \1 failed, \3 skipped/p' test.log
grep -q 'Test Run Aborted' test.log && echo 'Tests: the run was aborted while the test named above ran'
exit $rc
