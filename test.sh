#!/usr/bin/env bash
# Builds every project of the solution and runs every test assembly under Mono with the xunit
# console runner; forms tests need a display, so an Xvfb is started when none is set.
set -u
cd "$(dirname "$0")"
dotnet build Projects.slnx -nologo -v q || exit 1
export MONO_IOMAP=all
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :77 -screen 0 1280x1024x24 >/dev/null 2>&1 &
  xvfb=$!
  trap 'kill $xvfb' EXIT
  export DISPLAY=:77
  sleep 1
fi
runner="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
passed=0; failed=0
for dll in */tests/bin/Debug/net48/*.Tests.dll; do
  out=$(timeout 900 mono "$runner" "$dll" 2>&1); echo "$out"
  line=$(printf '%s\n' "$out" | grep -E 'Total: [0-9]+' | tail -1)
  if [ -z "$line" ]; then echo "no result from $dll"; failed=$((failed + 1)); continue; fi
  total=$(printf '%s' "$line" | sed -E 's/.*Total: ([0-9]+).*/\1/')
  bad=$(printf '%s' "$line" | sed -E 's/.*Errors: ([0-9]+), Failed: ([0-9]+).*/\1+\2/')
  skipped=$(printf '%s' "$line" | sed -E 's/.*Skipped: ([0-9]+).*/\1/')
  failed=$((failed + bad)); passed=$((passed + total - bad - skipped))
done
echo "Tests: $passed passed, $failed failed"
[ "$failed" -eq 0 ]
