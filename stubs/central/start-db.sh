#!/usr/bin/env bash
# Stand-in for the central update server (databases suga, cpm) plus the site's local database
# (calvitix), on this machine: one MariaDB on 127.0.0.1 answering on 3306 (local database,
# central over ODBC as appuser) and 3108 (central as root). Each run drops and recreates the
# databases calvitix, suga, cpm and test, and loads db/local.sql, stubs/central/seed.sql and every
# stubs/central/seed-*.sql.
# Accounts: calvi/calvi, appuser/central, root/central (TCP). Run as root.
set -euo pipefail

HERE=$(cd "$(dirname "$0")" && pwd)
REPO=$(cd "$HERE/../.." && pwd)
BASE=${CALVITIX_DB_DIR:-/var/lib/calvitix-db}
DATA=$BASE/data
SOCK=$BASE/mysqld.sock

# 1. The driver name the program asks for, on Debian's MariaDB Connector/ODBC.
DRIVER=$(dpkg -L odbc-mariadb 2>/dev/null | grep '/libmaodbc\.so$' | head -n1 || true)
if ! grep -q '^\[MySQL ODBC 3.51 Driver\]' /etc/odbcinst.ini 2>/dev/null; then
  printf '\n[MySQL ODBC 3.51 Driver]\nDescription=MariaDB Connector/ODBC under the name calviTix uses\nDriver=%s\nThreading=0\n' \
    "${DRIVER:-libmaodbc.so}" >> /etc/odbcinst.ini
fi

# 2. The server, unless one already answers on 3306.
ping() { (exec 3<>/dev/tcp/127.0.0.1/3306) 2>/dev/null; }
if ! ping; then
  RUNAS=mysql; id mysql >/dev/null 2>&1 || RUNAS=root
  mkdir -p "$BASE"; chown "$RUNAS" "$BASE"
  if [ ! -d "$DATA/mysql" ]; then
    mariadb-install-db --no-defaults --user="$RUNAS" --datadir="$DATA" --auth-root-authentication-method=socket >"$BASE/install.log" 2>&1
  fi
  setsid nohup mariadbd --no-defaults --user="$RUNAS" --datadir="$DATA" --socket="$SOCK" \
    --pid-file="$BASE/mariadbd.pid" --log-error="$BASE/error.log" \
    --bind-address=127.0.0.1 --port=3306 --extra-port=3108 --skip-name-resolve \
    --character-set-server=utf8mb4 --collation-server=utf8mb4_general_ci \
    --sql-mode=NO_ENGINE_SUBSTITUTION </dev/null >/dev/null 2>&1 &
  for _ in $(seq 60); do ping && break; sleep 1; done
  ping || { echo "MariaDB did not start; see $BASE/error.log" >&2; exit 1; }
fi

# 3. Accounts, databases, data.
# Through our socket as root; a server started otherwise must already take root/central over TCP.
sql() {
  if [ -S "$SOCK" ]; then mariadb --no-defaults -uroot -S "$SOCK" --default-character-set=utf8mb4 "$@"
  else mariadb --no-defaults -uroot -pcentral -h127.0.0.1 -P3306 --default-character-set=utf8mb4 "$@"; fi
}
sql <<SQL
DROP USER IF EXISTS ''@'localhost', ''@'$(hostname)';
ALTER USER 'root'@'localhost' IDENTIFIED VIA unix_socket OR mysql_native_password USING PASSWORD('central');
CREATE OR REPLACE USER 'root'@'127.0.0.1' IDENTIFIED BY 'central';
GRANT ALL PRIVILEGES ON *.* TO 'root'@'127.0.0.1' WITH GRANT OPTION;
CREATE OR REPLACE USER 'calvi'@'127.0.0.1' IDENTIFIED BY 'calvi';
CREATE OR REPLACE USER 'calvi'@'localhost' IDENTIFIED BY 'calvi';
CREATE OR REPLACE USER 'appuser'@'127.0.0.1' IDENTIFIED BY 'central';
CREATE OR REPLACE USER 'appuser'@'localhost' IDENTIFIED BY 'central';
GRANT ALL PRIVILEGES ON *.* TO 'calvi'@'127.0.0.1', 'calvi'@'localhost', 'appuser'@'127.0.0.1', 'appuser'@'localhost';
DROP DATABASE IF EXISTS calvitix; CREATE DATABASE calvitix CHARACTER SET utf8mb4;
DROP DATABASE IF EXISTS suga;     CREATE DATABASE suga     CHARACTER SET utf8mb4;
DROP DATABASE IF EXISTS cpm;      CREATE DATABASE cpm      CHARACTER SET utf8mb4;
-- sugaEngNameAdd builds its scratch table test.sugaall.
DROP DATABASE IF EXISTS test;     CREATE DATABASE test     CHARACTER SET utf8mb4;
SQL
sql calvitix < "$REPO/db/local.sql"
for seed in "$HERE"/seed.sql "$HERE"/seed-*.sql; do [ -f "$seed" ] && sql < "$seed"; done
echo "calvitix, suga, cpm ready on 127.0.0.1:3306 and :3108"
