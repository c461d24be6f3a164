#!/usr/bin/env bash
# Starts a MariaDB and a PostgreSQL server on free loopback ports, each in a new data folder, with
# the user "tester" (password in DBSERVERS_PASSWORD); exports MARIADB_PORT and POSTGRES_PORT.
# Sourced by test.sh; stop_dbservers stops both.
free_port() { python3 -c 'import socket; s=socket.socket(); s.bind(("127.0.0.1",0)); print(s.getsockname()[1])'; }
export DBSERVERS_PASSWORD='Tester1!'
dbdir=$(mktemp -d); chmod 755 "$dbdir"
export MARIADB_PORT=$(free_port) POSTGRES_PORT=$(free_port)

mariadb-install-db --no-defaults --datadir="$dbdir/maria" --user=root --auth-root-authentication-method=socket >/dev/null 2>&1
mariadbd --no-defaults --datadir="$dbdir/maria" --socket="$dbdir/maria.sock" --port=$MARIADB_PORT --bind-address=127.0.0.1 \
  --user=root --pid-file="$dbdir/maria.pid" >"$dbdir/maria.log" 2>&1 &
pg=$(ls -d /usr/lib/postgresql/*/bin | tail -1)
mkdir "$dbdir/pg" "$dbdir/pgsock"; echo "$DBSERVERS_PASSWORD" > "$dbdir/pgpass"
chown postgres "$dbdir/pg" "$dbdir/pgsock" "$dbdir/pgpass"
runuser -u postgres -- "$pg/initdb" -D "$dbdir/pg" -U tester --pwfile="$dbdir/pgpass" --auth=scram-sha-256 >/dev/null
runuser -u postgres -- "$pg/pg_ctl" -D "$dbdir/pg" -l "$dbdir/pgsock/pg.log" -w \
  -o "-p $POSTGRES_PORT -k $dbdir/pgsock -c listen_addresses=127.0.0.1" start >/dev/null
for i in $(seq 300); do mariadb --socket="$dbdir/maria.sock" -uroot -e "SELECT 1" >/dev/null 2>&1 && break; sleep 0.2; done
mariadb --socket="$dbdir/maria.sock" -uroot -e "CREATE USER 'tester'@'127.0.0.1' IDENTIFIED BY '$DBSERVERS_PASSWORD'; GRANT ALL ON *.* TO 'tester'@'127.0.0.1';"

stop_dbservers() {
  kill "$(cat "$dbdir/maria.pid")" 2>/dev/null
  runuser -u postgres -- "$pg/pg_ctl" -D "$dbdir/pg" -m fast stop >/dev/null 2>&1
}
