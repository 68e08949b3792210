#!/usr/bin/env bash
# Builds everything (build.sh), starts the stand-ins in stubs/ on a fresh data folder, and runs
# every test under Mono. Ends with one line "N passed, N failed" and exits non-zero when a test fails.
set -u
cd "$(dirname "$0")"
./build.sh || exit 1
. stubs/standins.sh

pids=()
trap 'kill "${pids[@]}" 2>/dev/null' EXIT
start_display 93
export TMPDIR=$(mktemp -d) MONO_IOMAP=all
start_standins "$TMPDIR/data"

runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe)
passed=0; failed=0
for t in PartsUpdate/PartsUpdate.Tests/bin/Debug/net48/PartsUpdate.Tests.dll \
         CalteLin/CalteLin.Tests/bin/Debug/net48/CalteLin.Tests.dll; do
  (cd "$(dirname "$t")" && timeout 900 mono "$runner" "$(basename "$t")" -noshadow -parallel none -xml "$TMPDIR/result.xml")
  if [ -f "$TMPDIR/result.xml" ]; then
    line=$(grep -o '<assembly [^>]*>' "$TMPDIR/result.xml")
    passed=$((passed + $(echo "$line" | sed 's/.* passed="\([0-9]*\)".*/\1/')))
    failed=$((failed + $(echo "$line" | sed 's/.* failed="\([0-9]*\)".*/\1/') + $(echo "$line" | sed 's/.* errors="\([0-9]*\)".*/\1/')))
    rm -f "$TMPDIR/result.xml"
  else
    failed=$((failed + 1))
  fi
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ]
