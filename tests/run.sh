#!/bin/bash
# Builds everything (All.sln) and runs all tests (xunit under Mono and Xvfb); prints "N passed, N failed".
set -uo pipefail
cd "$(dirname "$0")/.."
NUGET_PACKAGES="${NUGET_PACKAGES:-$HOME/.nuget/packages}"
dotnet build All.sln -nologo -v q 2>&1 | grep -E " error |Build succeeded|Warn|Error" | sort -u | tail -40
build=${PIPESTATUS[0]}
if [ "$build" != 0 ]; then echo "0 passed, 1 failed"; exit 1; fi
runner="$NUGET_PACKAGES/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
rm -rf tests/results; mkdir -p tests/results
rc=0
for t in tests/VbTests/bin/Debug/VbTests.dll tests/CsTests/bin/Debug/CsTests.dll; do
  [ -f "$t" ] || continue
  n=$(basename "$t" .dll)
  # libgdiplus under Mono now and then aborts inside fontconfig (double free in GdipDeleteFont) and the run ends with no
  # results (or hangs in Mono's crash dumper: a run takes under two minutes, so it is killed after five): run such a dll
  # once more. Failing tests are not run again.
  for attempt in 1 2; do
    # the program runs under the Japanese culture, as its users run it (Mono takes it from LANG)
    (cd "$(dirname "$t")" && LANG=ja_JP.UTF-8 timeout -k 10 300 xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" "$(basename "$t")" -noshadow -parallel none -xml "../../../results/$n.xml") && break
    [ -f "tests/results/$n.xml" ] && { rc=1; break; }
    [ $attempt = 2 ] && rc=1 || echo "$n: the test process ended without results; running it again"
  done
done
python3 - <<'PY'
import glob, xml.etree.ElementTree as ET
p = f = 0
for x in glob.glob('tests/results/*.xml'):
    for a in ET.parse(x).getroot().iter('assembly'):
        p += int(a.get('passed', 0)); f += int(a.get('failed', 0))
print(f"{p} passed, {f} failed")
PY
exit $rc
