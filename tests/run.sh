#!/usr/bin/env bash
# Builds every project, then runs all test assemblies under Mono inside a virtual display.
set -uo pipefail
cd "$(dirname "$0")/.."
dotnet build EvdeLix.sln -nologo -v q || exit 1
runner=$(dirname "$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)")
export MONO_IOMAP=all
free_port() { local p; while :; do p=$((20000 + RANDOM % 40000)); (exec 3<>/dev/tcp/127.0.0.1/$p) 2>/dev/null || { echo $p; return; }; done; }
status=0; total=0; failed=0; skipped=0
for dll in tests/*/bin/Debug/net48/*.Tests.dll; do
  # The runner runs from the test's folder, so its configuration file holds the test's settings.
  cp "$runner"/* "$(dirname "$dll")/"
  port=$(free_port)
  [ -f "$dll.config" ] && sed "s/PORT/$port/g" "$dll.config" > "$(dirname "$dll")/xunit.console.exe.config"
  out=$(timeout 1200 xvfb-run -a mono "$(dirname "$dll")/xunit.console.exe" "$dll" -noshadow -noappdomain -parallel none 2>&1); rc=$?
  echo "$out"
  [ $rc -eq 0 ] || status=1
  line=$(echo "$out" | grep -E 'Total: [0-9]+' | tail -1)
  [ -n "$line" ] || { status=1; continue; }
  total=$((total + $(echo "$line" | sed -E 's/.*Total: ([0-9]+).*/\1/')))
  failed=$((failed + $(echo "$line" | sed -E 's/.*Failed: ([0-9]+).*/\1/') + $(echo "$line" | sed -E 's/.*Errors: ([0-9]+).*/\1/')))
  skipped=$((skipped + $(echo "$line" | sed -E 's/.*Skipped: ([0-9]+).*/\1/')))
done
echo "$((total - failed - skipped)) passed, $failed failed, $skipped skipped"
exit $status
