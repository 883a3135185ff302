#!/bin/bash
# Builds everything and runs the xunit tests under Mono with a virtual display.
set -uo pipefail
cd "$(dirname "$0")/.."
dotnet build CalviMex.sln -c Release -v q -nologo 2>&1 | grep -E ' error |Build succeeded|Error\(s\)' | sort -u
[ "${PIPESTATUS[0]}" -eq 0 ] || exit 1
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
export MONO_IOMAP=all HOME="${HOME:-/root}"
status=0
for dll in tests/*/bin/Release/net48/*.Tests.dll; do
  out=$(timeout 1800 xvfb-run -a mono "$runner" "$dll" -noshadow -noappdomain -parallel none 2>&1); rc=$?
  echo "$out"
  [ $rc -eq 0 ] || status=1
  echo "$out" | sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' |
    while read t e f s; do echo "$((t-f-s)) passed, $((f+e)) failed, $s skipped"; done
done
exit $status
