# Shared by test.sh and start.sh: starts what the parts need on this machine.
# Source it; every function is safe to call when the service already runs.

export MONO_IOMAP=all
# Mono's X input method reads the keys SendKeys makes and at times crashes on them (libX11's
# _XimLocalUtf8LookupString); without it Mono reads keys with XLookupString.
export MONO_WINFORMS_XIM_STYLE=disabled
ROOT="$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)"
OUT="$ROOT/out"
mkdir -p "$OUT"

# MariaDB on 127.0.0.1:3306.
start_mariadb() {
  if mysqladmin --protocol=socket -uroot status >/dev/null 2>&1; then return; fi
  service mariadb start >/dev/null 2>&1 || (mysqld_safe --user=mysql --bind-address=127.0.0.1 >/dev/null 2>&1 &)
  for _ in $(seq 1 60); do
    mysqladmin --protocol=socket -uroot status >/dev/null 2>&1 && return
    sleep 1
  done
  echo "MariaDB did not start" >&2; return 1
}

# make_database NAME USER PASSWORD: the database and a user with every right on it.
make_database() {
  mysql --protocol=socket -uroot <<SQL
CREATE DATABASE IF NOT EXISTS \`$1\`;
CREATE USER IF NOT EXISTS '$2'@'%' IDENTIFIED BY '$3';
CREATE USER IF NOT EXISTS '$2'@'localhost' IDENTIFIED BY '$3';
GRANT ALL ON \`$1\`.* TO '$2'@'%';
GRANT ALL ON \`$1\`.* TO '$2'@'localhost';
SQL
}

# make_dsn NAME DATABASE: an ODBC data source through the MariaDB ODBC driver,
# in a user file that unixODBC reads through ODBCINI.
make_dsn() {
  local driver
  driver=$(dpkg -L odbc-mariadb | grep -m1 'libmaodbc.so$')
  export ODBCINI="$OUT/odbc.ini"
  touch "$ODBCINI"
  if ! grep -q "^\[$1\]" "$ODBCINI"; then
    printf '[%s]\nDriver = %s\nServer = 127.0.0.1\nPort = 3306\nDatabase = %s\n\n' "$1" "$driver" "$2" >> "$ODBCINI"
  fi
}

# start_stand_in EXE PORT: runs a built stand-in on 127.0.0.1:PORT unless something answers there.
# It runs until this shell exits.
start_stand_in() {
  if (exec 3<>"/dev/tcp/127.0.0.1/$2") 2>/dev/null; then return; fi
  mono "$ROOT/$1" "$2" > "$OUT/$(basename "$1" .exe).log" 2>&1 &
  STAND_INS="${STAND_INS:-} $!"
  trap 'kill $STAND_INS 2>/dev/null' EXIT
  for _ in $(seq 1 30); do
    (exec 3<>"/dev/tcp/127.0.0.1/$2") 2>/dev/null && return
    sleep 0.5
  done
  echo "$1 did not start" >&2; return 1
}

# start_window_manager: openbox on $DISPLAY, stopped with the stand-ins; where a window manager
# runs already, openbox leaves it and ends. Mono's SendKeys (the date boxes' drop-down button
# in LorviLio) reaches only a window that a window manager made active.
start_window_manager() {
  openbox >/dev/null 2>&1 &
  STAND_INS="${STAND_INS:-} $!"
  trap 'kill $STAND_INS 2>/dev/null' EXIT
}

# CUPS with the cups-pdf queue "PDF" as the default printer (Mono lists no printer without one).
start_printer() {
  # lpstat -r exits 0 either way: its words tell whether the scheduler runs.
  lpstat -r 2>/dev/null | grep -q 'is running' || service cups start >/dev/null 2>&1 || (cupsd >/dev/null 2>&1)
  for _ in $(seq 1 20); do lpstat -r 2>/dev/null | grep -q 'is running' && break; sleep 0.5; done
  lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -E -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null
  lpadmin -d PDF
}
