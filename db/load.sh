#!/bin/bash
# Loads db/ into a new database: bash db/load.sh [database]  (default clientshare).
# The program's login (SAdminCon.xml) is the user clientshare with password clientshare.
set -e
DB=${1:-clientshare}
cd "$(dirname "$0")"
mysql -uroot <<SQL
DROP DATABASE IF EXISTS \`$DB\`;
CREATE DATABASE \`$DB\` CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
CREATE USER IF NOT EXISTS 'clientshare'@'127.0.0.1' IDENTIFIED BY 'clientshare';
CREATE USER IF NOT EXISTS 'clientshare'@'localhost' IDENTIFIED BY 'clientshare';
GRANT ALL ON \`$DB\`.* TO 'clientshare'@'127.0.0.1';
GRANT ALL ON \`$DB\`.* TO 'clientshare'@'localhost';
SQL
# schema.sql and data.sql first, then each job area's own file (db/<area>.sql) in name order.
for f in schema.sql data.sql $(ls *.sql | grep -v "^schema.sql$\|^data.sql$"); do
    mysql -uroot "$DB" < "$f"
done
exit 0
