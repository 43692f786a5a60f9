#!/usr/bin/env bash
# Starts the private MariaDB that stands in for SQL Server (127.0.0.1:3306, sql_mode=MSSQL,
# lower_case_table_names=1) and recreates the SELVOZA database from schema.sql and seed.sql,
# so each run starts from the seed. Safe to run again while the server is up.
# Login for the program: Data Source=127.0.0.1;Initial Catalog=SELVOZA;User Id=selvoza;Password=selvoza
set -euo pipefail

HERE="$(cd "$(dirname "$0")" && pwd)"
RUN="${SELVOZA_DB_DIR:-/tmp/selvoza-db}"
SOCK="$RUN/mariadb.sock"
CNF="$RUN/my.cnf"

# mariadb-server may still be installing: wait for its binaries.
for i in $(seq 1 120); do
  MARIADBD="$(command -v mariadbd || command -v mysqld || true)"
  INSTALLDB="$(command -v mariadb-install-db || command -v mysql_install_db || true)"
  [ -n "$MARIADBD" ] && [ -n "$INSTALLDB" ] && break
  echo "waiting for mariadb-server to be installed..."; sleep 5
done
[ -n "$MARIADBD" ] || { echo "mariadbd not found: apt-get install mariadb-server" >&2; exit 1; }
[ -x "$MARIADBD" ] || MARIADBD="$(command -v mariadbd || command -v mysqld)"
CLIENT="$(command -v mariadb || command -v mysql)"
ADMIN="$(command -v mariadb-admin || command -v mysqladmin)"

mkdir -p "$RUN"
cat > "$CNF" <<CNF
[mysqld]
datadir=$RUN/data
socket=$SOCK
pid-file=$RUN/mariadb.pid
log-error=$RUN/error.log
port=3306
bind-address=127.0.0.1
user=root
sql-mode=MSSQL
lower-case-table-names=1
character-set-server=utf8mb4
collation-server=utf8mb4_general_ci
skip-name-resolve
[client]
socket=$SOCK
user=root
CNF

if ! "$ADMIN" --defaults-file="$CNF" ping >/dev/null 2>&1; then
  if [ ! -d "$RUN/data/mysql" ]; then
    "$INSTALLDB" --defaults-file="$CNF" --auth-root-authentication-method=normal \
      --skip-test-db >"$RUN/install.log" 2>&1 || { cat "$RUN/install.log" >&2; exit 1; }
  fi
  setsid "$MARIADBD" --defaults-file="$CNF" </dev/null >/dev/null 2>&1 &
  for i in $(seq 1 60); do
    "$ADMIN" --defaults-file="$CNF" ping >/dev/null 2>&1 && break
    sleep 1
  done
  "$ADMIN" --defaults-file="$CNF" ping >/dev/null 2>&1 || { tail -20 "$RUN/error.log" >&2; exit 1; }
fi

"$CLIENT" --defaults-file="$CNF" <<SQL
DROP DATABASE IF EXISTS SELVOZA;
CREATE DATABASE SELVOZA;
CREATE USER IF NOT EXISTS 'selvoza'@'localhost' IDENTIFIED BY 'selvoza';
CREATE USER IF NOT EXISTS 'selvoza'@'127.0.0.1' IDENTIFIED BY 'selvoza';
CREATE USER IF NOT EXISTS 'selvoza'@'%' IDENTIFIED BY 'selvoza';
GRANT ALL PRIVILEGES ON *.* TO 'selvoza'@'localhost', 'selvoza'@'127.0.0.1', 'selvoza'@'%';
SQL
"$CLIENT" --defaults-file="$CNF" SELVOZA < "$HERE/schema.sql"
"$CLIENT" --defaults-file="$CNF" SELVOZA < "$HERE/seed.sql"

echo "MariaDB up on 127.0.0.1:3306, database SELVOZA (user selvoza, password selvoza) loaded from the seed."
echo "Stop it with: $ADMIN --defaults-file=$CNF shutdown"
