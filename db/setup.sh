#!/bin/bash
# Installs MariaDB if missing, starts it on 127.0.0.1 if it isn't running, creates the
# database and its user, and loads db/schema.sql and db/seed.sql (dropping what was there).
set -e
cd "$(dirname "$0")"
DB=${DB_NAME:-gestion}
if ! command -v mariadbd >/dev/null; then
  apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq mariadb-server >/dev/null
fi
if ! mariadb-admin ping --silent 2>/dev/null; then
  mkdir -p /run/mysqld && chown mysql:mysql /run/mysqld
  (mysqld_safe --bind-address=127.0.0.1 >/dev/null 2>&1 &)
  for i in $(seq 60); do mariadb-admin ping --silent 2>/dev/null && break; sleep 1; done
fi
mariadb -uroot <<SQL
DROP DATABASE IF EXISTS $DB;
CREATE DATABASE $DB CHARACTER SET utf8mb4;
CREATE USER IF NOT EXISTS 'gestion'@'localhost' IDENTIFIED BY 'gestion';
CREATE USER IF NOT EXISTS 'gestion'@'127.0.0.1' IDENTIFIED BY 'gestion';
GRANT ALL ON $DB.* TO 'gestion'@'localhost';
GRANT ALL ON $DB.* TO 'gestion'@'127.0.0.1';
SQL
mariadb -uroot $DB < schema.sql
mariadb -uroot $DB < seed.sql
echo "database $DB ready on 127.0.0.1"
