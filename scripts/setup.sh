#!/bin/bash
# Installs what is missing (Mono, MariaDB server, Xvfb from Debian's packages), starts MariaDB and
# creates database $1 (user s03/s03 on localhost) from src/Database and stubs/Database.
# With "fresh" as $2 the database is dropped first; with "sample" the sample data is loaded too.
set -e
cd "$(dirname "$0")/.."
SUDO=$([ "$(id -u)" = 0 ] || echo sudo)
need=""
command -v mono >/dev/null || need="$need mono-complete"
command -v mariadbd >/dev/null || need="$need mariadb-server mariadb-client"
command -v Xvfb >/dev/null || need="$need xvfb"
if [ -n "$need" ]; then
  $SUDO apt-get update -qq
  DEBIAN_FRONTEND=noninteractive $SUDO apt-get install -y -qq $need >/dev/null
fi
$SUDO mysqladmin ping >/dev/null 2>&1 || $SUDO service mariadb start >/dev/null
db=$1
[ "$2" = fresh ] && $SUDO mysql -e "DROP DATABASE IF EXISTS $db"
$SUDO mysql -e "CREATE DATABASE IF NOT EXISTS $db CHARACTER SET utf8mb4 COLLATE utf8mb4_unicode_ci;
  CREATE USER IF NOT EXISTS 's03'@'localhost' IDENTIFIED BY 's03'; GRANT ALL ON $db.* TO 's03'@'localhost';"
for f in src/Database/*.sql stubs/Database/*.sql; do
  [ "$(basename "$f")" = sample_data.sql ] && continue
  $SUDO mysql --default-character-set=utf8mb4 "$db" < "$f"
done
[ "$2" = sample ] && $SUDO mysql --default-character-set=utf8mb4 "$db" < stubs/Database/sample_data.sql
exit 0
