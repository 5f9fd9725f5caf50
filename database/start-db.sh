#!/usr/bin/env bash
# Starts the project's private MariaDB (its own data folder, lower_case_table_names=1, on 127.0.0.1 at the port that
# BancoDados.ini names), creates the database and its user, and loads schema.sql and dados.sql. Safe to run again:
# a server already answering on that port is reused and the scripts are loaded again (they only create what is missing).
set -euo pipefail
aqui="$(cd "$(dirname "$0")" && pwd)"
dados="${ERP_DB_DIR:-$aqui/../.db}"
servidor=$(grep -i '^Servidor=' "$aqui/BancoDados.ini" | cut -d= -f2 | tr -d '\r')
porta="${servidor#*,}"
banco=$(grep -i '^Banco=' "$aqui/BancoDados.ini" | cut -d= -f2 | tr -d '\r')
sock="$dados/mysqld.sock"
cliente() { mariadb --protocol=socket -S "$sock" -uroot "$@"; }
if ! cliente -e 'select 1' >/dev/null 2>&1; then
  mkdir -p "$dados"
  if [ ! -d "$dados/data/mysql" ]; then
    mariadb-install-db --no-defaults --datadir="$dados/data" --user="$(id -un)" --auth-root-authentication-method=socket >/dev/null
  fi
  mariadbd --no-defaults --datadir="$dados/data" --socket="$sock" --port="$porta" --bind-address=127.0.0.1 \
    --lower-case-table-names=1 --character-set-server=utf8mb4 --collation-server=utf8mb4_general_ci \
    --pid-file="$dados/mysqld.pid" --log-error="$dados/erro.log" --user="$(id -un)" --skip-log-bin >/dev/null 2>&1 &
  for _ in $(seq 1 60); do cliente -e 'select 1' >/dev/null 2>&1 && break; sleep 0.5; done
fi
# Our own local credentials; BancoDados.ini holds them in the form Dados.fnCriptografa gives.
cliente <<SQL
CREATE DATABASE IF NOT EXISTS $banco CHARACTER SET utf8mb4;
CREATE USER IF NOT EXISTS 'erp'@'127.0.0.1' IDENTIFIED BY 'erp123';
CREATE USER IF NOT EXISTS 'erp'@'localhost' IDENTIFIED BY 'erp123';
GRANT ALL ON $banco.* TO 'erp'@'127.0.0.1';
GRANT ALL ON $banco.* TO 'erp'@'localhost';
SQL
cliente "$banco" < "$aqui/schema.sql"
[ -f "$aqui/dados.sql" ] && cliente "$banco" < "$aqui/dados.sql"
echo "MariaDB em 127.0.0.1:$porta, banco $banco"
