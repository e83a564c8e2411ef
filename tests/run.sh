#!/bin/bash
# The one command: builds every project and runs every test (see README.md).
cd "$(dirname "$0")/.." || exit 1
export MONO_IOMAP=all FONTCONFIG_FILE="$PWD/stubs/fonts/fonts.conf"
log=$(mktemp)
rc=0
for project in src/App.vbproj src/KaleidoscopeDrawing stubs/UpdateServer stubs/Updater tests/App.Tests; do
  dotnet build "$project" -v q -nologo || exit 1
done
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
xvfb-run -a mono "$packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe" \
  tests/App.Tests/bin/Debug/net48/App.Tests.dll 2>&1 | tee -a "$log"
[ "${PIPESTATUS[0]}" = 0 ] || rc=1
dotnet test tests/Kaleidoscope.Tests -nologo 2>&1 | tee -a "$log"
[ "${PIPESTATUS[0]}" = 0 ] || rc=1
passed=0 failed=0
while read -r p f; do
  passed=$((passed + p)); failed=$((failed + f))
done < <(sed -n -e 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\).*/\1 \2 \3/p' "$log" | awk '{print $1-$2-$3, $2+$3}'
         sed -n -e 's/.*Failed: *\([0-9]*\), Passed: *\([0-9]*\),.*/\2 \1/p' "$log")
[ "$passed" -gt 0 ] || rc=1
echo "tests: $passed passed, $failed failed"
exit $rc
