#!/usr/bin/env bash
# Runs every test under Mono and Xvfb (run ./build.sh first); ends with "N passed, N failed".
set -uo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all LANG=en_US.UTF-8
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe)
xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" tests/bin/Debug/net48/Tests.dll -noshadow -parallel none "$@" > /tmp/xunit.log 2>&1
rc=$?
cat /tmp/xunit.log
total=$(grep -oP 'Total: \K[0-9]+' /tmp/xunit.log | tail -1)
failed=$(grep -oP 'Failed: \K[0-9]+' /tmp/xunit.log | tail -1)
echo "$(( ${total:-0} - ${failed:-0} )) passed, ${failed:-0} failed"
[ $rc -eq 0 ] && [ -n "$total" ]
