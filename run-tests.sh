#!/usr/bin/env bash
# Builds TELDARA.sln, starts the database stand-in, and runs every test project under Mono and Xvfb.
# Prints "N passed, N failed" and exits non-zero when a test fails.
set -uo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build TELDARA.sln -nologo -v q -clp:ErrorsOnly || exit 1
if [ -x stubs/SqlServer/run.sh ]; then stubs/SqlServer/run.sh --fresh || exit 1; fi
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe)
dlls=$(ls tests/*/bin/Debug/*.Tests.dll 2>/dev/null)
[ -n "$dlls" ] || { echo "0 passed, 0 failed"; exit 1; }
rm -f /tmp/teldara-tests.xml
LANG=vi_VN.UTF-8 xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" $dlls -noappdomain -parallel none -xml /tmp/teldara-tests.xml
python3 - <<'PY'
import sys, xml.etree.ElementTree as ET
try:
    root = ET.parse("/tmp/teldara-tests.xml").getroot()
except Exception:
    print("0 passed, 1 failed"); sys.exit(1)
p = f = s = 0
for a in root.iter("assembly"):
    p += int(a.get("passed", 0)); f += int(a.get("failed", 0)) + int(a.get("errors", 0)); s += int(a.get("skipped", 0))
print(f"{p} passed, {f} failed" + (f", {s} skipped" if s else ""))
sys.exit(1 if f or p == 0 else 0)
PY
