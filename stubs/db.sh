#!/usr/bin/env bash
# Stand-in for the Oracle server: starts a local MariaDB on 127.0.0.1:3306 with a data folder and
# socket of its own, creates the database MATE and the user mate/mate that settings/ names, then
# (re)loads db/schema.sql and db/data.sql. Running it twice is harmless: the tables are made anew.
set -euo pipefail
top=$(cd "$(dirname "$0")/.." && pwd)
data=${MATE_DB_DIR:-/tmp/mate-mariadb}
sock=$data/mariadb.sock
client() { mariadb --socket="$sock" -uroot "$@"; }
if ! mariadb-admin --socket="$sock" -uroot ping >/dev/null 2>&1; then
  if [ ! -d "$data/db/mysql" ]; then
    mkdir -p "$data/db"
    mariadb-install-db --user=root --datadir="$data/db" --auth-root-authentication-method=socket >"$data/install.log" 2>&1
  fi
  mariadbd --user=root --datadir="$data/db" --socket="$sock" --pid-file="$data/mariadb.pid" \
    --bind-address=127.0.0.1 --port=3306 --character-set-server=utf8mb4 \
    --log-error="$data/error.log" >/dev/null 2>&1 &
  for _ in $(seq 60); do mariadb-admin --socket="$sock" -uroot ping >/dev/null 2>&1 && break; sleep 1; done
fi
client <<'SQL'
CREATE DATABASE IF NOT EXISTS MATE CHARACTER SET utf8mb4;
CREATE USER IF NOT EXISTS 'mate'@'127.0.0.1' IDENTIFIED BY 'mate';
CREATE USER IF NOT EXISTS 'mate'@'localhost' IDENTIFIED BY 'mate';
GRANT ALL ON MATE.* TO 'mate'@'127.0.0.1';
GRANT ALL ON MATE.* TO 'mate'@'localhost';
SQL
client MATE < "$top/db/schema.sql"
[ -f "$top/db/data.sql" ] && client MATE < "$top/db/data.sql"
echo "MariaDB ready on 127.0.0.1:3306 (database MATE)"
