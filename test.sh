#!/usr/bin/env bash
# Installs and starts a local MariaDB, loads the schema, then runs the tests.
set -e
cd "$(dirname "$0")"
if ! command -v mariadbd >/dev/null; then
  apt-get update && DEBIAN_FRONTEND=noninteractive apt-get install -y mariadb-server
fi
service mariadb start
mariadb -u root <<'SQL'
create database if not exists enadb2000;
create user if not exists 'ic'@'localhost' identified by 'icpass';
grant all on enadb2000.* to 'ic'@'localhost';
SQL
mariadb -u root enadb2000 < src/schema.sql
dotnet test tests
