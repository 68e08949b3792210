#!/usr/bin/env bash
# Builds PartsUpdate, CalteLin and the stand-ins in stubs/, starts the stand-ins, and runs every
# test under Mono. Ends with one line "N passed, N failed" and exits non-zero when a test fails.
set -u
cd "$(dirname "$0")"
root=$(pwd)
need=""
command -v mono >/dev/null || need="$need mono-complete"
command -v Xvfb >/dev/null || need="$need xvfb"
if [ -n "$need" ]; then
  apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $need >/dev/null || exit 1
fi
for p in 001_PartsUpdate/PartsUpdate.Tests 002_CalteLin/CalteLin.Tests; do
  dotnet build -nologo -v q "$p" || exit 1
done

pids=()
trap 'kill "${pids[@]}" 2>/dev/null' EXIT
if [ -z "${DISPLAY:-}" ]; then
  export DISPLAY=:93
  Xvfb $DISPLAY -screen 0 1280x1024x24 >/dev/null 2>&1 & pids+=($!)
fi
export TMPDIR=$(mktemp -d) MONO_IOMAP=all
sleep 1

runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe)
passed=0; failed=0
for t in 001_PartsUpdate/PartsUpdate.Tests/bin/Debug/net48/PartsUpdate.Tests.dll \
         002_CalteLin/CalteLin.Tests/bin/Debug/net48/CalteLin.Tests.dll; do
  (cd "$(dirname "$t")" && mono "$runner" "$(basename "$t")" -noshadow -parallel none -xml "$TMPDIR/result.xml")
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
