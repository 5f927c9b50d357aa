#!/usr/bin/env bash
# Builds everything, starts what LorviLio needs (MariaDB, the default printer, the stand-ins),
# creates the database and its schema on the first run (LorviLio.exe -C), then runs LorviLio.exe
# under Mono; under xvfb-run when no display is set.
set -euo pipefail
source "$(dirname "$0")/scripts/services.sh"
cd "$ROOT"

bash scripts/install.sh
start_mariadb
make_database lorvilio lorvilio lorvilio
start_printer
dotnet build All.slnx -c Release -nologo -v q
app="$ROOT/001_LorviLio/src/bin/Release/net48"
start_stand_in stubs/DmvService/bin/Release/net48/DmvService.exe 8765
start_stand_in stubs/CylaNixService/bin/Release/net48/CylaNixService.exe 8766

run() {
  if [ -n "${DISPLAY:-}" ]; then mono "$app/LorviLio.exe" "$@"
  else xvfb-run -a -s "-screen 0 1920x1080x24" mono "$app/LorviLio.exe" "$@"; fi
}

# First run: place the schema script where Database.CommonDataPath looks and let -C apply it.
if ! mysql --protocol=socket -uroot lorvilio -e "SELECT 1 FROM Locations LIMIT 1" >/dev/null 2>&1; then
  # CommonApplicationData is /usr/share under Mono.
  common="/usr/share/Contoso Utilities/LorviLio"
  mkdir -p "$common"
  cp "$app/Database/lorvilio.sql" "$common/"
  run -C
fi
run
