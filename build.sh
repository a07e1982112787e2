#!/bin/bash
# Builds everything (the PLC stand-in jar, the help files, the stand-in libraries, the program and its tests);
# with "test", runs the tests under Mono in a virtual X display.
set -euo pipefail
cd "$(dirname "$0")"
ROOT=$PWD

bash stubs/plc/build.sh
bash src/Help/build.sh >/dev/null 2>&1
dotnet build tests/ZenneLio.Tests.vbproj -nologo -v q -clp:ErrorsOnly

[ "${1:-}" = test ] || exit 0
source stubs/bin/environment.sh
XVFB=""
if [ -z "${DISPLAY:-}" ]; then
    Xvfb :97 -screen 0 1280x1024x24 >/dev/null 2>&1 & XVFB=$!
    export DISPLAY=:97
    sleep 1
fi
trap '[ -n "$XVFB" ] && kill $XVFB' EXIT
stubs/bin/image-links.sh tests/bin/Debug/net48
cd tests/bin/Debug/net48
# The runner sits beside the tests, so that Application.StartupPath is the folder that holds the program's data files.
cp -n ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/* .
run_tests() {
    rm -f test-output.txt
    # In a process group of its own: the PLC stand-ins and other helpers the tests start go with it.
    setsid setarch "$(uname -m)" --uname-2.6 mono xunit.console.exe ZenneLio.Tests.dll -parallel none -noshadow -noappdomain \
        > >(tee test-output.txt) 2>&1 &
    RUNNER=$!
    # Mono may stay on after the summary while the program's own threads wind down: the summary decides.
    until grep -q "TEST EXECUTION SUMMARY\|Native Crash Reporting" test-output.txt 2>/dev/null || ! kill -0 $RUNNER 2>/dev/null; do sleep 1; done
    sleep 5; kill -9 -- -$RUNNER 2>/dev/null || true
}
run_tests
# libgdiplus is not thread-safe: now and then Mono aborts when its finalizer thread frees a Graphics that the
# program left undisposed while the program draws. Such a run says nothing of the tests and is made once more.
if ! grep -q "TEST EXECUTION SUMMARY" test-output.txt && grep -q "Native Crash Reporting" test-output.txt; then
    echo "Mono crashed in native code; the tests run once more."
    bash "$ROOT/stubs/raspberry/stop.sh" /tmp/zl-pi-test >/dev/null 2>&1 || true
    run_tests
fi
read -r TOTAL ERRORS FAILED < <(sed -nE 's/.*Total: ([0-9]+), Errors: ([0-9]+), Failed: ([0-9]+).*/\1 \2 \3/p' test-output.txt) || true
echo "$((${TOTAL:-0} - ${ERRORS:-0} - ${FAILED:-0})) passed, $((${ERRORS:-0} + ${FAILED:-0})) failed"
[ "${TOTAL:-0}" -gt 0 ] && [ "$ERRORS" = 0 ] && [ "$FAILED" = 0 ]
