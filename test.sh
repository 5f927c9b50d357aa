#!/usr/bin/env bash
# Builds every part and runs every test assembly under mono with xunit's console runner.
# Ends with "N passed, N failed"; exits non-zero when a test fails.
set -euo pipefail
source "$(dirname "$0")/scripts/services.sh"
cd "$ROOT"

bash scripts/install.sh
start_mariadb
make_database peldalin_test peldalin_test peldalin_test
make_dsn peldalin_test peldalin_test
make_database lorvilio_test lorvilio_test lorvilio_test
start_printer

dotnet build All.slnx -c Release -nologo -v q
start_stand_in stubs/DmvService/bin/Release/net48/DmvService.exe 8765
start_stand_in stubs/CylaNixService/bin/Release/net48/CylaNixService.exe 8766
runner="$(ls -d "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net472)/xunit.console.exe"
assemblies=(tests/*/bin/Release/net48/*.Tests.dll)
status=0
# LorviLio's form tests need a display: a virtual one when none is set. A message box a
# test opens by mistake would wait for ever, so the run has a time limit.
display=(); [ -n "${DISPLAY:-}" ] || display=(xvfb-run -a)
timeout 1200 "${display[@]}" mono "$runner" "${assemblies[@]}" -xml "$OUT/tests.xml" || status=$?
python3 - "$OUT/tests.xml" <<'PY'
import sys, xml.etree.ElementTree as ET
asm = ET.parse(sys.argv[1]).getroot().findall("assembly")
passed = sum(int(a.get("passed", 0)) for a in asm)
failed = sum(int(a.get("failed", 0)) + int(a.get("errors", 0)) for a in asm)
print(f"{passed} passed, {failed} failed")
PY
exit $status
