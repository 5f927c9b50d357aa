#!/usr/bin/env bash
# Builds everything, starts what LorviLio needs (MariaDB, the default printer, the stand-ins, a
# window manager), creates the database and its schema on the first run (LorviLio.exe -C), then
# runs LorviLio.exe under Mono; the whole command runs under xvfb-run when no display is set.
set -euo pipefail
source "$(dirname "$0")/scripts/services.sh"
cd "$ROOT"

bash scripts/install.sh
[ -n "${DISPLAY:-}" ] || exec xvfb-run -a -s "-screen 0 1920x1080x24" "$ROOT/start.sh" "$@"
start_mariadb
make_database lorvilio lorvilio lorvilio
start_printer
dotnet build All.slnx -c Release -nologo -v q
app="$ROOT/001_LorviLio/src/bin/Release/net48"
start_stand_in stubs/DmvService/bin/Release/net48/DmvService.exe 8765
start_stand_in stubs/CylaNixService/bin/Release/net48/CylaNixService.exe 8766
start_window_manager

# First run: place the schema script where Database.CommonDataPath looks and let -C apply it.
if ! mysql --protocol=socket -uroot lorvilio -e "SELECT 1 FROM Locations LIMIT 1" >/dev/null 2>&1; then
  # CommonApplicationData is /usr/share under Mono.
  common="/usr/share/Contoso Utilities/LorviLio"
  mkdir -p "$common"
  cp "$app/Database/lorvilio.sql" "$common/"
  mono "$app/LorviLio.exe" -C
fi
mono "$app/LorviLio.exe"
