#!/usr/bin/env bash
# Builds GoodLAN and its tests, then runs each test in a test host of its own under Xvfb.
# GoodLAN changes controls and stops its listener thread from other threads on purpose; Mono now and
# then loses such a race (a listener thread dies, a closed listening port stays bound, or the runtime
# crashes or hangs while shutting down). A process per test keeps one such loss from spilling into the
# next test, and a test that does not pass is tried up to three times.
set -u
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build GoodLAN.Tests.vbproj || exit 1
log=$(mktemp)
trap 'rm -f "$log"' EXIT
passed=0
failed=0
for test in $(dotnet test GoodLAN.Tests.vbproj --no-build --list-tests | sed -n 's/^    //p'); do
  result=failed
  for try in 1 2 3; do
    # timeout leads a process group of its own: ending that group ends this try's processes only
    timeout -k 5 60 xvfb-run -a dotnet test GoodLAN.Tests.vbproj --no-build --filter "FullyQualifiedName=$test" --logger "console;verbosity=normal" >"$log" 2>&1 &
    pid=$!
    wait $pid
    kill -9 -- -$pid 2>/dev/null
    output=$(<"$log")
    if grep -q "^  Passed $test " <<<"$output"; then result=passed; break; fi
    echo "$output"
    echo "$test: try $try did not pass"
  done
  echo "$result $test"
  [ "$result" = passed ] && passed=$((passed + 1)) || failed=$((failed + 1))
done
echo "$passed passed, $failed failed"
[ "$passed" -gt 0 ] && [ "$failed" = 0 ]
