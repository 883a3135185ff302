#!/bin/bash
# Builds everything and runs the xunit tests under Mono with a virtual display.
# The verdict comes from the runner's XML results: Mono may crash while finalizing WinForms objects at exit.
# Now and then libgdiplus aborts in a font finalizer (double free) mid-run, leaving no results: the run is
# then made once more. MONO_DEBUG=no-gdb-backtrace keeps Mono's crash reporter from hanging on such an abort.
set -uo pipefail
cd "$(dirname "$0")/.."
dotnet build CalviMex.sln -c Release -v q -nologo 2>&1 | grep -E ' error |Build succeeded|Error\(s\)' | sort -u
[ "${PIPESTATUS[0]}" -eq 0 ] || exit 1
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
export MONO_IOMAP=all MONO_DEBUG=no-gdb-backtrace HOME="${HOME:-/root}"
status=0
for dll in tests/*/bin/Release/net48/*.Tests.dll; do
  xml=$(mktemp)
  for try in 1 2; do
    timeout 1800 xvfb-run -a mono "$runner" "$dll" -noshadow -noappdomain -parallel none -xml "$xml" 2>&1
    [ -s "$xml" ] && break
  done
  python3 - "$xml" <<'PY' || status=1
import sys, xml.etree.ElementTree as ET
try:
    a = ET.parse(sys.argv[1]).getroot().find("assembly")
except Exception:
    print("0 passed, 1 failed (no test results)"); sys.exit(1)
t, f, e, s = (int(a.get(k, 0)) for k in ("total", "failed", "errors", "skipped"))
print(f"{t - f - s} passed, {f + e} failed, {s} skipped")
sys.exit(1 if f + e or not t else 0)
PY
done
exit $status
