#!/usr/bin/env bash
# Stand-in for SQL Server: starts this machine's MariaDB (listening on this machine only) when it is
# not running, and makes the databases formacao and formacao_testes from src/Formacao.sql when they
# are missing. The data folder is $FORMACAO_DB_DIR (default /var/lib/formacao-db).
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
dir=${FORMACAO_DB_DIR:-/var/lib/formacao-db}
sock=$dir/mysqld.sock
sql() { mariadb --socket="$sock" -uroot "$@"; }
if ! mariadb-admin --socket="$sock" -uroot ping >/dev/null 2>&1; then
  if [ ! -d "$dir/mysql" ]; then
    mkdir -p "$dir"
    mariadb-install-db --user=root --datadir="$dir" --lower-case-table-names=1 --auth-root-authentication-method=socket >"$dir/install.log" 2>&1
  fi
  nohup mariadbd --user=root --datadir="$dir" --socket="$sock" --pid-file="$dir/mysqld.pid" \
    --bind-address=127.0.0.1 --port=3306 --lower-case-table-names=1 --skip-log-bin >"$dir/mysqld.log" 2>&1 &
  for _ in $(seq 60); do mariadb-admin --socket="$sock" -uroot ping >/dev/null 2>&1 && break; sleep 1; done
fi
for db in formacao formacao_testes; do
  sql -e "CREATE DATABASE IF NOT EXISTS $db CHARACTER SET utf8mb4;
    CREATE USER IF NOT EXISTS 'formacao'@'localhost' IDENTIFIED BY 'formacao';
    CREATE USER IF NOT EXISTS 'formacao'@'127.0.0.1' IDENTIFIED BY 'formacao';
    GRANT ALL ON $db.* TO 'formacao'@'localhost'; GRANT ALL ON $db.* TO 'formacao'@'127.0.0.1';"
  sql "$db" < "$here/../src/Formacao.sql"
done
