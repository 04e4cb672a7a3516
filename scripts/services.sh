#!/usr/bin/env bash
# Starts (or stops) what the program needs here: MariaDB with its own data folder on 127.0.0.1
# and the SQL Server stand-in of stubs/SqlServer. database/ is loaded when the database is new.
#   scripts/services.sh start | stop | reload
set -e
top=$(cd "$(dirname "$0")/.." && pwd)
run="$top/.run"
port_db=${ASSETMGMT_DB_PORT:-3306}
port_sql=${ASSETMGMT_SQL_PORT:-1433}
sock="$run/mariadb.sock"
mysql_root() { mysql --no-defaults -uroot --socket="$sock" "$@"; }

load_db() {
  mysql_root -e "DROP DATABASE IF EXISTS assetmgmt; CREATE DATABASE assetmgmt CHARACTER SET utf8mb4;
    CREATE USER IF NOT EXISTS 'assetmgmt'@'127.0.0.1' IDENTIFIED BY 'assetmgmt';
    GRANT ALL ON *.* TO 'assetmgmt'@'127.0.0.1'; FLUSH PRIVILEGES;"
  for f in "$top"/database/*.sql; do
    [ -e "$f" ] || continue
    mysql_root --default-character-set=utf8mb4 assetmgmt < "$f" || { echo "database/: $(basename "$f") failed" >&2; exit 1; }
  done
}

start_db() {
  mkdir -p "$run"
  if [ -S "$sock" ] && mysql_root -e "select 1" >/dev/null 2>&1; then return; fi
  local fresh=0
  if [ ! -d "$run/mariadb/mysql" ]; then
    mariadb-install-db --no-defaults --datadir="$run/mariadb" --auth-root-authentication-method=socket \
      --user="$(id -un)" >/dev/null
    fresh=1
  fi
  (setsid mariadbd --no-defaults --datadir="$run/mariadb" --socket="$sock" --bind-address=127.0.0.1 \
     --port="$port_db" --lower-case-table-names=1 --user="$(id -un)" --pid-file="$run/mariadb.pid" \
     --log-error="$run/mariadb.log" </dev/null >/dev/null 2>&1 &)
  for i in $(seq 1 60); do mysql_root -e "select 1" >/dev/null 2>&1 && break; sleep 0.5; done
  if [ $fresh = 1 ] || ! mysql_root -e "use assetmgmt" >/dev/null 2>&1; then load_db; fi
}

start_sql() {
  if (exec 3<>/dev/tcp/127.0.0.1/$port_sql) 2>/dev/null; then return; fi
  [ -d "$top/stubs/SqlServer" ] || return 0
  dotnet build -v q -nologo -nodeReuse:false -p:UseSharedCompilation=false "$top/stubs/SqlServer" >/dev/null
  (cd "$top/stubs/SqlServer" && exec setsid dotnet run --no-build </dev/null >"$run/sqlserver.log" 2>&1) &
  echo $! > "$run/sqlserver.pid"
  for i in $(seq 1 60); do (exec 3<>/dev/tcp/127.0.0.1/$port_sql) 2>/dev/null && break; sleep 0.5; done
}

stop_all() {
  [ -f "$run/sqlserver.pid" ] && kill "$(cat "$run/sqlserver.pid")" 2>/dev/null || true
  pkill -f "$top/stubs/SqlServer/bin" 2>/dev/null || true
  [ -f "$run/mariadb.pid" ] && kill "$(cat "$run/mariadb.pid")" 2>/dev/null || true
}

case "${1:-start}" in
  start) start_db; start_sql ;;
  reload) start_db; load_db ;;
  stop) stop_all ;;
esac
