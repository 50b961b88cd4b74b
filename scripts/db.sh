# MariaDB helpers for test.sh and start.sh: start the server, create the user, load db/ into a database.
db_start() {
  if ! mysqladmin ping >/dev/null 2>&1; then
    (service mariadb start || service mysql start) >/dev/null 2>&1
    for i in $(seq 1 30); do mysqladmin ping >/dev/null 2>&1 && break; sleep 1; done
  fi
  mysqladmin ping >/dev/null 2>&1 || { echo "MariaDB does not start"; return 1; }
  mysql -e "CREATE USER IF NOT EXISTS 'fenrovan'@'localhost' IDENTIFIED BY 'fenrovan';
            CREATE USER IF NOT EXISTS 'fenrovan'@'127.0.0.1' IDENTIFIED BY 'fenrovan';
            GRANT ALL ON \`fenrovan%\`.* TO 'fenrovan'@'localhost'; GRANT ALL ON \`fenrovan%\`.* TO 'fenrovan'@'127.0.0.1';"
}
# db_load NAME: drop and create NAME and load the schema and the settings rows.
db_load() {
  mysql -e "DROP DATABASE IF EXISTS \`$1\`; CREATE DATABASE \`$1\` CHARACTER SET utf8mb4;" &&
  mysql "$1" < "$ROOT/db/schema.sql" && mysql "$1" < "$ROOT/db/settings.sql"
}
