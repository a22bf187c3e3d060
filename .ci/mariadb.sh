#!/usr/bin/env bash
# Starts MariaDB (Debian's mariadb-server) on localhost and creates the database and user that the
# RALVORIA.VelsaviaProjectenDB tests use (tests/ProjectenDB), and the order mailbox of a new
# project from an e-mail order (012, "Velsavia NPUE.sql"). Can run again.
set -euo pipefail
if ! mariadb-admin ping >/dev/null 2>&1; then
  service mariadb start
  for i in $(seq 30); do mariadb-admin ping >/dev/null 2>&1 && break; sleep 1; done
fi
mariadb <<'SQL'
CREATE DATABASE IF NOT EXISTS velsaviaprojecten CHARACTER SET utf8mb4;
CREATE USER IF NOT EXISTS 'velsavia'@'localhost' IDENTIFIED BY 'velsavia';
GRANT ALL PRIVILEGES ON velsaviaprojecten.* TO 'velsavia'@'localhost';
SQL
mariadb <<'SQL'
CREATE DATABASE IF NOT EXISTS velsavianpue CHARACTER SET utf8mb4;
CREATE USER IF NOT EXISTS 'velsavianpue'@'localhost' IDENTIFIED BY 'velsavianpue';
GRANT ALL PRIVILEGES ON velsavianpue.* TO 'velsavianpue'@'localhost';
SQL
mariadb velsavianpue < "$(dirname "$0")/../012_TelneVio/src/Velsavia NPUE.sql"
