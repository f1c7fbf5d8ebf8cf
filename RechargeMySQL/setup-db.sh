#!/usr/bin/env bash
# Starts the local MariaDB (table names case-insensitive, as the program's SQL expects) and makes the program's
# databases from the shipped schema: recharge (schema.sql) and the central recharge_setting (central.sql).
# Usage: setup-db.sh [database-name [fresh]]   An existing database is kept unless "fresh" is given.
set -e
here=$(cd "$(dirname "$0")" && pwd)
db=${1:-recharge}
fresh=${2:-}
if [ ! -f /etc/mysql/mariadb.conf.d/90-recharge.cnf ]; then
  printf '[mysqld]\nlower_case_table_names=1\n' > /etc/mysql/mariadb.conf.d/90-recharge.cnf
  service mariadb stop >/dev/null 2>&1 || true
fi
service mariadb status >/dev/null 2>&1 || service mariadb start >/dev/null
if [ -z "$fresh" ] && mysql -uroot -e "use \`$db\`" 2>/dev/null; then exit 0; fi
mysql -uroot <<SQL
DROP DATABASE IF EXISTS \`$db\`; CREATE DATABASE \`$db\`;
CREATE DATABASE IF NOT EXISTS recharge_setting;
CREATE USER IF NOT EXISTS 'recharge'@'localhost' IDENTIFIED BY 'recharge';
CREATE USER IF NOT EXISTS 'recharge'@'127.0.0.1' IDENTIFIED BY 'recharge';
GRANT ALL ON *.* TO 'recharge'@'localhost'; GRANT ALL ON *.* TO 'recharge'@'127.0.0.1';
SQL
mysql -uroot "$db" < "$here/src/Database/schema.sql"
if [ "$(mysql -uroot -N recharge_setting -e 'show tables' | wc -l)" = 0 ]; then
  mysql -uroot recharge_setting < "$here/src/Database/central.sql"
fi
