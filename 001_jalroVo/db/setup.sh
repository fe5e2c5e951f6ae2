#!/usr/bin/env bash
# Creates the program's databases and user on the local MariaDB and loads the schema.
# MYSQL_SOCKET names the server's socket (as root); default: the system's.
set -euo pipefail
cd "$(dirname "$0")"
M="mariadb ${MYSQL_SOCKET:+-S $MYSQL_SOCKET} -uroot"
$M -e "CREATE DATABASE IF NOT EXISTS jalrovo; CREATE DATABASE IF NOT EXISTS jalrovo_ho;
  CREATE USER IF NOT EXISTS 'jalrovo'@'127.0.0.1' IDENTIFIED BY 'jalrovo'; CREATE USER IF NOT EXISTS 'jalrovo'@'localhost' IDENTIFIED BY 'jalrovo';
  GRANT ALL ON *.* TO 'jalrovo'@'127.0.0.1'; GRANT ALL ON *.* TO 'jalrovo'@'localhost'; FLUSH PRIVILEGES;"
for db in jalrovo jalrovo_ho; do $M $db < schema.sql; done
