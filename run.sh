#!/usr/bin/env bash
# ./run.sh db          start MariaDB (lower_case_table_names=1) and load the schema
# ./run.sh test        db, then build everything and run the tests under Xvfb
# ./run.sh start FORM  build, then open screen FORM (e.g. FrmC72)
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
# The screens' Windows fonts (新細明體) are drawn with a CJK font here.
export FONTCONFIG_FILE="$PWD/art/fonts.conf"
# DB_SOCKET points the set-up at another MariaDB server than the system's (a developer's own).
sql() { mysql -uroot ${DB_SOCKET:+--socket=$DB_SOCKET} "$@"; }

db() {
  if [ ! -f /etc/mysql/mariadb.conf.d/99-lc.cnf ]; then
    printf '[mysqld]\nlower_case_table_names=1\ncharacter-set-server=utf8mb4\ncollation-server=utf8mb4_general_ci\n' > /etc/mysql/mariadb.conf.d/99-lc.cnf
    service mariadb stop >/dev/null 2>&1 || true
  fi
  mysqladmin ${DB_SOCKET:+--socket=$DB_SOCKET} ping >/dev/null 2>&1 || service mariadb start
  sql <<'SQL'
CREATE DATABASE IF NOT EXISTS lc CHARACTER SET utf8mb4;
CREATE DATABASE IF NOT EXISTS tmp CHARACTER SET utf8mb4;
CREATE USER IF NOT EXISTS 'sa'@'localhost' IDENTIFIED BY 'CHANGE_ME';
CREATE USER IF NOT EXISTS 'sa'@'127.0.0.1' IDENTIFIED BY 'CHANGE_ME';
CREATE USER IF NOT EXISTS 'sa'@'%' IDENTIFIED BY 'CHANGE_ME';
GRANT ALL ON *.* TO 'sa'@'localhost', 'sa'@'127.0.0.1', 'sa'@'%';
SQL
  for f in schema/lc*.sql; do sql lc < "$f"; done
  for f in schema/tmp*.sql; do sql tmp < "$f"; done
}

case "${1:-}" in
  db) db ;;
  test)
    db
    dotnet build LC.slnx
    xvfb-run -a -s "-screen 0 1280x1024x24" dotnet test LC.slnx --no-build -v q ;;
  start)
    dotnet build Start/Start.vbproj -v q >/dev/null
    mono Start/bin/Debug/net48/Start.exe "${2:?form name}" ;;
  *) sed -n '2,4p' "$0"; exit 2 ;;
esac
