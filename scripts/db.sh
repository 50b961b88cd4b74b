# MariaDB helpers for test.sh and start.sh.
# The program uses the machine's MariaDB service (port 3306, user fenrovan); the tests use a private
# server of their own (TEST_DB_PORT, default 3307, data under /tmp), so they never touch the program's data.

# db_service_start: the machine's service, with the program's user.
db_service_start() {
  if ! mysqladmin ping >/dev/null 2>&1; then
    (service mariadb start || service mysql start) >/dev/null 2>&1
    for i in $(seq 1 30); do mysqladmin ping >/dev/null 2>&1 && break; sleep 1; done
  fi
  mysqladmin ping >/dev/null 2>&1 || { echo "MariaDB does not start"; return 1; }
  DB="mysql"
  $DB -e "CREATE USER IF NOT EXISTS 'fenrovan'@'localhost' IDENTIFIED BY 'fenrovan';
          CREATE USER IF NOT EXISTS 'fenrovan'@'127.0.0.1' IDENTIFIED BY 'fenrovan';
          GRANT ALL ON \`merchantu%\`.* TO 'fenrovan'@'localhost'; GRANT ALL ON \`merchantu%\`.* TO 'fenrovan'@'127.0.0.1';"
}

# db_private_start PORT: a throw-away server for the tests (no grant checks, loopback only).
db_private_start() {
  local port=$1 dir=/tmp/fenrovan-testdb-$1
  DB="mysql --protocol=tcp -h127.0.0.1 -P$port -uroot"
  mysqladmin --protocol=tcp -h127.0.0.1 -P"$port" ping >/dev/null 2>&1 && return 0
  if [ ! -d "$dir/data/mysql" ]; then
    mkdir -p "$dir" && mariadb-install-db --user=root --datadir="$dir/data" >/dev/null 2>&1 || { echo "mariadb-install-db failed"; return 1; }
  fi
  (mariadbd --user=root --datadir="$dir/data" --port="$port" --bind-address=127.0.0.1 --socket="$dir/sock" \
     --pid-file="$dir/pid" --skip-grant-tables --skip-log-bin --innodb-buffer-pool-size=64M >"$dir/log" 2>&1 &)
  for i in $(seq 1 60); do mysqladmin --protocol=tcp -h127.0.0.1 -P"$port" ping >/dev/null 2>&1 && return 0; sleep 1; done
  echo "the test MariaDB does not start:"; tail -5 "$dir/log"; return 1
}

# db_load NAME: drop and create NAME, load the schema and the settings rows (URLs at SERVICES_PORT).
db_load() {
  $DB -e "DROP DATABASE IF EXISTS \`$1\`; CREATE DATABASE \`$1\` CHARACTER SET utf8mb4;" &&
  $DB "$1" < "$ROOT/db/schema.sql" &&
  sed "s/127\.0\.0\.1:5080/127.0.0.1:${SERVICES_PORT:-5080}/g" "$ROOT/db/settings.sql" | $DB "$1"
}
