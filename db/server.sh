#!/usr/bin/env bash
# Starts (or stops) the lane's MariaDB on 127.0.0.1:3306 with a data folder of its own, and loads db/*.sql.
#   db/server.sh start   start if not running, create the data folder (lower_case_table_names=1) and load db/
#   db/server.sh stop    stop the server this script started
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
data=${PEAJE_DB_DATA:-$here/../.mariadb}
sock=$data/mariadb.sock
port=${PEAJE_DB_PORT:-3306}
client() { mariadb --no-defaults -S "$sock" -uroot "$@"; }

case "${1:-start}" in
start)
  if [ -S "$sock" ] && client -e 'select 1' >/dev/null 2>&1; then
    echo "MariaDB already running ($sock)"
  else
    if [ ! -d "$data/mysql" ]; then
      mkdir -p "$data"
      mariadb-install-db --no-defaults --user=root --datadir="$data" --lower-case-table-names=1 \
        --auth-root-authentication-method=normal >"$data/install.log" 2>&1
      fresh=1
    fi
    mariadbd --no-defaults --user=root --datadir="$data" --socket="$sock" --port="$port" \
      --bind-address=127.0.0.1 --lower-case-table-names=1 --pid-file="$data/mariadb.pid" \
      --character-set-server=utf8mb4 --collation-server=utf8mb4_general_ci \
      --log-error="$data/error.log" &
    for _ in $(seq 1 60); do client -e 'select 1' >/dev/null 2>&1 && break; sleep 0.5; done
    client -e 'select 1' >/dev/null
  fi
  # The schema files drop and recreate their own databases, so loading is repeatable.
  for f in "$here"/*.sql; do
    [ -e "$f" ] || continue
    client < "$f"
  done
  ;;
stop)
  if [ -f "$data/mariadb.pid" ]; then kill "$(cat "$data/mariadb.pid")" 2>/dev/null || true; fi
  for _ in $(seq 1 60); do [ -S "$sock" ] || break; sleep 0.5; done
  ;;
esac
