#!/bin/bash
# Starts the MariaDB server that stands in for SQL Server (127.0.0.1:3306, lower_case_table_names=1),
# unless one already answers. Its data lives in $CS_DBDATA (default /var/lib/clientshare-db).
DATA=${CS_DBDATA:-/var/lib/clientshare-db}
if mysqladmin -uroot --protocol=socket ping >/dev/null 2>&1; then exit 0; fi
mkdir -p /run/mysqld
if [ ! -d "$DATA/mysql" ]; then
    mariadb-install-db --user=root --datadir="$DATA" --lower-case-table-names=1 >/dev/null || exit 1
fi
mariadbd --user=root --datadir="$DATA" --bind-address=127.0.0.1 --port=3306 \
    --socket=/run/mysqld/mysqld.sock --lower-case-table-names=1 \
    --character-set-server=utf8mb4 --collation-server=utf8mb4_general_ci \
    --log-error="$DATA/error.log" >/dev/null 2>&1 &
for i in $(seq 1 60); do
    mysqladmin -uroot --protocol=socket ping >/dev/null 2>&1 && exit 0
    sleep 1
done
echo "MariaDB did not start; see $DATA/error.log" >&2
exit 1
