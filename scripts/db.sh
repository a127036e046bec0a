#!/bin/bash
# Starts MariaDB on 127.0.0.1 if it is not running, then (re)creates the database named in $1
# (default zentaria) with the program's user, and loads src/db/schema.sql, the stand-ins'
# src/db/schema_*.sql and src/db/seed.sql.
set -e
DB=${1:-zentaria}
HERE=$(cd "$(dirname "$0")/.." && pwd)
if ! mysqladmin ping --silent 2>/dev/null; then
  mkdir -p /run/mysqld && chown mysql:mysql /run/mysqld
  [ -d /var/lib/mysql/mysql ] || mariadb-install-db --user=mysql >/dev/null
  (mysqld_safe --user=mysql --bind-address=127.0.0.1 --port=3306 --lower-case-table-names=1 >/dev/null 2>&1 &)
  for i in $(seq 1 60); do mysqladmin ping --silent 2>/dev/null && break; sleep 1; done
fi
mysql -uroot <<SQL
DROP DATABASE IF EXISTS \`$DB\`;
CREATE DATABASE \`$DB\` CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
CREATE USER IF NOT EXISTS 'zentaria'@'127.0.0.1' IDENTIFIED BY 'zentaria';
CREATE USER IF NOT EXISTS 'zentaria'@'localhost' IDENTIFIED BY 'zentaria';
GRANT ALL ON \`$DB\`.* TO 'zentaria'@'127.0.0.1';
GRANT ALL ON \`$DB\`.* TO 'zentaria'@'localhost';
SQL
for f in "$HERE"/src/db/schema.sql "$HERE"/src/db/schema_*.sql "$HERE"/src/db/seed.sql; do
  [ -f "$f" ] && mysql -uroot "$DB" < "$f"
done
echo "database $DB ready"
