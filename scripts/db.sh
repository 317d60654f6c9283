#!/bin/bash
# Starts MariaDB on 127.0.0.1 (if it is not running), creates the database and user named in
# src/ZalveLin.ini, and loads src/schema.sql and stubs/CR77/vendor.sql. Safe to run again.
set -euo pipefail

ROOT="$(cd "$(dirname "$0")/.." && pwd)"
INI="$ROOT/src/ZalveLin.ini"

# Value of a key in the [Conexao] section of the ini.
ini() {
  awk -F= -v k="$1" '
    /^\[/ { sec = $0; sub(/\r$/, "", sec) }
    sec == "[Conexao]" && $1 == k { v = substr($0, index($0, "=") + 1); sub(/\r$/, "", v); print v; exit }
  ' "$INI"
}

PORT="$(ini Porta)"
DB="$(ini BancoDados)"
USR="$(ini Usuario)"
PW="$(ini Senha)"
[ -n "$PORT" ] && [ -n "$DB" ] && [ -n "$USR" ] || { echo "db.sh: incomplete [Conexao] in $INI" >&2; exit 1; }

if ! command -v mariadbd >/dev/null && ! command -v mysqld >/dev/null; then
  apt-get install -y mariadb-server
fi
SERVER="$(command -v mariadbd || command -v mysqld)"

if ! mariadb-admin ping --silent >/dev/null 2>&1; then
  mkdir -p /run/mysqld
  chown mysql:mysql /run/mysqld
  if [ ! -d /var/lib/mysql/mysql ]; then
    mariadb-install-db --user=mysql --datadir=/var/lib/mysql >/dev/null
  fi
  LOG="${TMPDIR:-/tmp}/zalvelin-mariadb.log"
  setsid "$SERVER" --user=mysql --bind-address=127.0.0.1 --port="$PORT" >>"$LOG" 2>&1 </dev/null &
  for _ in $(seq 60); do
    mariadb-admin ping --silent >/dev/null 2>&1 && break
    sleep 1
  done
  mariadb-admin ping --silent >/dev/null 2>&1 || { echo "db.sh: MariaDB did not start, see $LOG" >&2; exit 1; }
fi

mariadb -uroot --default-character-set=utf8mb4 <<SQL
CREATE DATABASE IF NOT EXISTS \`$DB\` CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
CREATE USER IF NOT EXISTS '$USR'@'localhost' IDENTIFIED BY '$PW';
CREATE USER IF NOT EXISTS '$USR'@'%' IDENTIFIED BY '$PW';
ALTER USER '$USR'@'localhost' IDENTIFIED BY '$PW';
ALTER USER '$USR'@'%' IDENTIFIED BY '$PW';
GRANT ALL PRIVILEGES ON \`$DB\`.* TO '$USR'@'localhost';
GRANT ALL PRIVILEGES ON \`$DB\`.* TO '$USR'@'%';
SQL

mariadb -uroot --default-character-set=utf8mb4 "$DB" < "$ROOT/src/schema.sql"
if [ -f "$ROOT/stubs/CR77/vendor.sql" ]; then
  mariadb -uroot --default-character-set=utf8mb4 "$DB" < "$ROOT/stubs/CR77/vendor.sql"
fi
echo "db.sh: database $DB ready on 127.0.0.1:$PORT"
