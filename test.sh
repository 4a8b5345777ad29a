#!/usr/bin/env bash
# Builds both parts (with their stand-ins) and their tests, then runs all tests under Mono (and Xvfb without a display).
set -u
cd "$(dirname "$0")"
dotnet build tests/WindowsApplication.Tests -nologo -v q || exit 1
dotnet build tests/CALSAZA.Tests -nologo -v q || exit 1
# The runner is copied beside the tests, so that Application.StartupPath is the folder that holds the parts' data.
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48"
for t in WindowsApplication CALSAZA; do cp -n "$runner"/* tests/$t.Tests/bin/Debug/net48/; done
bash ./layout.sh tests/WindowsApplication.Tests/bin/Debug/net48 tests/CALSAZA.Tests/bin/Debug/net48 || exit 1
x=""; [ -z "${DISPLAY:-}" ] && x="xvfb-run -a"
passed=0; failed=0; rc=0
for t in WindowsApplication CALSAZA; do
  out=$(cd tests/$t.Tests/bin/Debug/net48 && MONO_IOMAP=all $x mono xunit.console.exe $t.Tests.dll -noappdomain -parallel none 2>&1)
  r=$?; echo "$out"; [ $r -ne 0 ] && rc=1
  line=$(echo "$out" | grep -E "Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+, Skipped: [0-9]+" | tail -1)
  if [ -z "$line" ]; then rc=1; continue; fi
  tot=$(echo "$line" | sed -E 's/.*Total: ([0-9]+).*/\1/'); err=$(echo "$line" | sed -E 's/.*Errors: ([0-9]+).*/\1/')
  fl=$(echo "$line" | sed -E 's/.*Failed: ([0-9]+).*/\1/'); sk=$(echo "$line" | sed -E 's/.*Skipped: ([0-9]+).*/\1/')
  passed=$((passed + tot - fl - sk)); failed=$((failed + fl + err))
done
echo "$passed passed, $failed failed"
[ $failed -eq 0 ] && exit $rc || exit 1
