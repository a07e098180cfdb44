#!/usr/bin/env bash
# Starts MariaDB on 127.0.0.1:3406 with its own data folder and makes the database cas (user cas)
# from db/schema.sql when the folder is new. lower_case_table_names must be set before the folder is made.
set -e
top=$(cd "$(dirname "$0")/.." && pwd)
run=${RUN_DIR:-/var/tmp/radiology}
mkdir -p "$run"
if [ ! -d "$run/db/mysql" ]; then
  mkdir -p "$run/db"
  chown -R mysql:mysql "$run/db"
  mariadb-install-db --user=mysql --datadir="$run/db" --lower-case-table-names=1 --auth-root-authentication-method=socket >/dev/null
  fresh=1
fi
if ! mariadb-admin --socket="$run/mysqld.sock" ping >/dev/null 2>&1; then
  chown mysql:mysql "$run"
  mariadbd --user=mysql --datadir="$run/db" --lower-case-table-names=1 --bind-address=127.0.0.1 --port=3406 \
    --socket="$run/mysqld.sock" --pid-file="$run/mysqld.pid" --log-error="$run/mysqld.log" --skip-log-bin >>"$run/mysqld.log" 2>&1 &
  for i in $(seq 60); do mariadb-admin --socket="$run/mysqld.sock" ping >/dev/null 2>&1 && break; sleep 1; done
fi
if [ -n "${fresh:-}" ] || [ -n "${RELOAD_DB:-}" ]; then
  mariadb --socket="$run/mysqld.sock" -e "DROP DATABASE IF EXISTS cas; CREATE DATABASE cas CHARACTER SET utf8mb4;
    CREATE USER IF NOT EXISTS 'cas'@'127.0.0.1' IDENTIFIED BY 'cas'; GRANT ALL ON cas.* TO 'cas'@'127.0.0.1';"
  mariadb --socket="$run/mysqld.sock" cas < "$top/db/schema.sql"
fi
