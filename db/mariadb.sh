#!/bin/bash
# Starts a private MariaDB (standing in for the Oracle server) on 127.0.0.1:13306 and loads the schema.
#   bash db/mariadb.sh start   init the data dir if needed, start, create databases and users
#   bash db/mariadb.sh load    (re)create the control database "acs" (schema + seed) and the reader "acsreader"
#   bash db/mariadb.sh stop
set -e
cd "$(dirname "$0")"
BASE=${DB_BASE:-$PWD/../.db}; PORT=13306; SOCK=$BASE/mysqld.sock
SQL="mariadb --no-defaults --socket=$SOCK -uroot"
case "$1" in
start)
  mkdir -p "$BASE"
  [ -d "$BASE/data/mysql" ] || mariadb-install-db --no-defaults --user=root --datadir="$BASE/data" \
      --auth-root-authentication-method=socket --skip-test-db >/dev/null
  if ! mariadb-admin --no-defaults --socket=$SOCK -uroot ping >/dev/null 2>&1; then
    nohup mariadbd --no-defaults --user=root --datadir="$BASE/data" --socket=$SOCK --port=$PORT \
      --bind-address=127.0.0.1 --skip-name-resolve --pid-file="$BASE/mysqld.pid" --log-error="$BASE/mysqld.err" \
      --sql-mode="ORACLE,STRICT_ALL_TABLES" --character-set-server=utf8mb4 --lower-case-table-names=1 \
      >/dev/null 2>&1 &
    for i in $(seq 1 60); do mariadb-admin --no-defaults --socket=$SOCK -uroot ping >/dev/null 2>&1 && break; sleep 0.5; done
  fi
  $SQL <<SQL
CREATE DATABASE IF NOT EXISTS acs; CREATE DATABASE IF NOT EXISTS acsreader;
CREATE USER IF NOT EXISTS 'acs'@'127.0.0.1' IDENTIFIED BY 'acs_pw';
CREATE USER IF NOT EXISTS 'ACSREADER'@'127.0.0.1' IDENTIFIED BY 'reader_pw';
GRANT ALL PRIVILEGES ON acs.* TO 'acs'@'127.0.0.1';
GRANT ALL PRIVILEGES ON acsreader.* TO 'ACSREADER'@'127.0.0.1';
GRANT ALL PRIVILEGES ON acsreader.* TO 'acs'@'127.0.0.1';
FLUSH PRIVILEGES;
SQL
  ;;
load)
  $SQL -e "DROP DATABASE IF EXISTS acs; CREATE DATABASE acs; DROP DATABASE IF EXISTS acsreader; CREATE DATABASE acsreader;"
  $SQL acs < synced-tables.sql
  $SQL acs < acs.sql
  $SQL acs < acs-seed.sql
  $SQL acsreader < synced-tables.sql
  $SQL acsreader < reader.sql
  ;;
loaded)  # true when the control database has its tables
  [ "$($SQL -N -e "SELECT COUNT(*) FROM information_schema.TABLES WHERE TABLE_SCHEMA='acs'")" != 0 ] ;;
stop)
  mariadb-admin --no-defaults --socket=$SOCK -uroot shutdown ;;
*) echo "usage: $0 start|load|loaded|stop"; exit 2 ;;
esac
