#!/usr/bin/env bash
# Builds the stand-in, the program and the tests, runs the tests under Mono and Xvfb, and ends
# with "N passed, N failed".
set -u
cd "$(dirname "$0")/.."
make -s -C stubs >/dev/null || exit 1
if ! build=$(dotnet build tests -v q -nologo 2>&1); then
    grep -E " error " <<<"$build" | sort -u
    echo "0 passed, 1 failed"
    exit 1
fi
bin=tests/bin/Debug/net48
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
log=$(mktemp)
LD_LIBRARY_PATH=$PWD/stubs MONO_IOMAP=all xvfb-run -a -s "-screen 0 1280x1024x24" \
    mono "$runner" "$bin/TFT26PageSetting.Tests.dll" -noappdomain -parallel none "$@" | tee "$log"
summary=$(grep -E "Total: [0-9]+" "$log" | tail -1)
rm -f "$log"
total=$(sed -nE 's/.*Total: ([0-9]+).*/\1/p' <<<"$summary")
failed=$(sed -nE 's/.*Errors: ([0-9]+), Failed: ([0-9]+).*/\1+\2/p' <<<"$summary")
failed=$(( ${failed:-0} ))
echo "$(( ${total:-0} - failed )) passed, ${failed} failed"
[ -n "$total" ] && [ "$failed" -eq 0 ]
