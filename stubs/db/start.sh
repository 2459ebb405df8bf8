#!/bin/sh
# Stand-in for the suite's SQL Server: starts the local MariaDB server when it is not running,
# creates the login that App.config names and loads src/Database/*.sql (exact, m2m).
set -e
here=$(cd "$(dirname "$0")/../.." && pwd)
if ! mariadb-admin ping >/dev/null 2>&1; then
    mkdir -p /run/mysqld && chown mysql:mysql /run/mysqld 2>/dev/null || true
    (mariadbd-safe --bind-address=127.0.0.1 --lower-case-table-names=1 >/dev/null 2>&1 &)
    for i in $(seq 1 60); do mariadb-admin ping >/dev/null 2>&1 && break; sleep 1; done
fi
mariadb <<'SQL'
CREATE USER IF NOT EXISTS 'startscreen'@'127.0.0.1' IDENTIFIED BY 'startscreen';
CREATE USER IF NOT EXISTS 'startscreen'@'localhost' IDENTIFIED BY 'startscreen';
GRANT ALL PRIVILEGES ON *.* TO 'startscreen'@'127.0.0.1';
GRANT ALL PRIVILEGES ON *.* TO 'startscreen'@'localhost';
SQL
for f in "$here"/src/Database/*.sql; do
    [ -f "$f" ] && mariadb < "$f"
done
