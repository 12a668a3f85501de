#!/bin/bash
# Starts the Telbebex MariaDB server (own data dir, 127.0.0.1, lower_case_table_names=1) unless it already answers.
set -e
PORT="${TELBEBEX_DB_PORT:-3306}"
DATADIR="${TELBEBEX_DB_DATADIR:-/var/lib/telbebex-mariadb}"
RUNDIR="$DATADIR.run"
SOCK="$RUNDIR/mysqld.sock"
OSUSER=$(id -un)
[ "$OSUSER" = root ] && { id mysql >/dev/null 2>&1 && OSUSER=mysql; }

alive() { mariadb-admin --no-defaults --protocol=tcp -h127.0.0.1 -P"$PORT" -uping --connect-timeout=2 ping >/dev/null 2>&1; }

if ! alive; then
    mkdir -p "$DATADIR" "$RUNDIR"
    [ "$(id -u)" = 0 ] && chown "$OSUSER" "$DATADIR" "$RUNDIR"
    if [ ! -d "$DATADIR/mysql" ]; then
        mariadb-install-db --no-defaults --user="$OSUSER" --datadir="$DATADIR" --lower-case-table-names=1 \
            --auth-root-authentication-method=socket --skip-test-db >"$RUNDIR/install.log" 2>&1 \
            || { cat "$RUNDIR/install.log" >&2; exit 1; }
    fi
    nohup mariadbd --no-defaults --user="$OSUSER" --datadir="$DATADIR" --socket="$SOCK" --pid-file="$RUNDIR/mariadbd.pid" \
        --bind-address=127.0.0.1 --port="$PORT" --lower-case-table-names=1 \
        --character-set-server=utf8mb4 --collation-server=utf8mb4_general_ci \
        --sql-mode=STRICT_TRANS_TABLES,ERROR_FOR_DIVISION_BY_ZERO,NO_AUTO_CREATE_USER,NO_ENGINE_SUBSTITUTION \
        --log-error="$RUNDIR/error.log" >/dev/null 2>&1 </dev/null &
    for _ in $(seq 1 60); do alive && break; sleep 1; done
    alive || { echo "MariaDB did not start on port $PORT (see $RUNDIR/error.log)" >&2; tail -20 "$RUNDIR/error.log" >&2; exit 1; }
fi

if [ -S "$SOCK" ]; then
    mariadb --no-defaults -uroot --socket="$SOCK" -e "
        CREATE USER IF NOT EXISTS 'telbebex'@'localhost' IDENTIFIED BY 'telbebex';
        CREATE USER IF NOT EXISTS 'telbebex'@'127.0.0.1' IDENTIFIED BY 'telbebex';
        CREATE USER IF NOT EXISTS 'telbebex'@'%' IDENTIFIED BY 'telbebex';
        GRANT ALL PRIVILEGES ON *.* TO 'telbebex'@'localhost' WITH GRANT OPTION;
        GRANT ALL PRIVILEGES ON *.* TO 'telbebex'@'127.0.0.1' WITH GRANT OPTION;
        GRANT ALL PRIVILEGES ON *.* TO 'telbebex'@'%' WITH GRANT OPTION;"
fi
echo "MariaDB is up on 127.0.0.1:$PORT"
