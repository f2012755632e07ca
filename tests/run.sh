#!/bin/bash
# Runs every test project under Mono and Xvfb; ends with one line "N passed, N failed" summed
# over the projects and exits non-zero when a test failed or a project did not run.
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
# The serial tests open a pty through the modem-control shim (stubs/native/ptyshim.c).
export LD_PRELOAD=$PWD/tests/GARDENOR.Tests/bin/Debug/net48/ptyshim.so
log=$(mktemp)
status=0
for p in tests/GARDENOR.Lib.Tests tests/GARDENOR.Tests; do
  xvfb-run -a -s "-screen 0 1280x1024x24" dotnet test "$p" --no-build -nologo 2>&1 | tee -a "$log" || status=1
done
passed=$(grep -oE 'Passed: +[0-9]+' "$log" | awk '{s+=$2} END {print s+0}')
failed=$(grep -oE 'Failed: +[0-9]+' "$log" | awk '{s+=$2} END {print s+0}')
rm -f "$log"
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ] && [ "$passed" -gt 0 ] || status=1
exit $status
