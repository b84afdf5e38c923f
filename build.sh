#!/usr/bin/env bash
# Builds every project, then runs every test project under tests/ with xunit's console runner
# under Mono (inside Xvfb when there is no display). Ends with one line "N passed, N failed".
set -u
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build HGM.slnx -nologo -v q -clp:ErrorsOnly || exit 1
[ "${1:-}" = "--no-test" ] && exit 0

runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
run() { if [ -n "${DISPLAY:-}" ]; then "$@"; else xvfb-run -a -s "-screen 0 1280x1024x24" "$@"; fi; }
total=0; failed=0; rc=0
for dll in tests/*/bin/Debug/*.Tests.dll; do
  log=$(mktemp)
  run mono "$runner" "$dll" -noshadow -parallel none 2>&1 | tee "$log"
  [ "${PIPESTATUS[0]}" -eq 0 ] || rc=1
  line=$(grep -E "Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+" "$log" | tail -n 1)
  [ -n "$line" ] || rc=1
  t=$(echo "$line" | sed -E 's/.*Total: ([0-9]+).*/\1/'); e=$(echo "$line" | sed -E 's/.*Errors: ([0-9]+).*/\1/'); f=$(echo "$line" | sed -E 's/.*Failed: ([0-9]+).*/\1/')
  total=$((total + ${t:-0})); failed=$((failed + ${f:-0} + ${e:-0}))
  rm -f "$log"
done
echo "$((total - failed)) passed, $failed failed"
[ "$failed" -eq 0 ] || rc=1
exit $rc
