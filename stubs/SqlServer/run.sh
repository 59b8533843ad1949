#!/usr/bin/env bash
# Starts the database for the program: Debian's MariaDB on 127.0.0.1:13306 (data in /tmp/teldara-db),
# loads database/*.sql in name order into TELDARA, then starts the SQL Server stand-in
# (stubs/SqlServer, TDS on 127.0.0.1:11433) under Mono in the background.
#   stubs/SqlServer/run.sh [--fresh|--reload]
#     --fresh: new data folder and database; --reload: databases dropped and database/*.sql loaded again
# Safe to run again: MariaDB is left running, the stand-in is restarted.
set -euo pipefail
HERE="$(cd "$(dirname "$0")" && pwd)"
ROOT="$(cd "$HERE/../.." && pwd)"
DATA=/tmp/teldara-db
RUNDIR=/tmp/teldara-db-run
PORT=13306
TDSPORT=11433
FRESH=0
RELOAD=0
[ "${1:-}" = "--fresh" ] && FRESH=1
[ "${1:-}" = "--reload" ] && RELOAD=1
SQL=(mariadb --no-defaults --protocol=TCP -h 127.0.0.1 -P $PORT -u root)

mariadb_up() { "${SQL[@]}" -e "SELECT 1" >/dev/null 2>&1; }

if [ $FRESH = 1 ]; then
  if [ -f $RUNDIR/mariadbd.pid ]; then kill "$(cat $RUNDIR/mariadbd.pid)" 2>/dev/null || true; fi
  for i in $(seq 1 30); do mariadb_up || break; sleep 1; done
  rm -rf "$DATA"
fi
mkdir -p "$RUNDIR"
if [ ! -d "$DATA/mysql" ]; then
  FRESH=1
  mariadb-install-db --no-defaults --user=root --datadir="$DATA" --auth-root-authentication-method=normal \
    --skip-test-db > $RUNDIR/install.log 2>&1 || { cat $RUNDIR/install.log; exit 1; }
fi
if ! mariadb_up; then
  mariadbd --no-defaults --user=root --datadir="$DATA" --bind-address=127.0.0.1 --port=$PORT \
    --socket=$RUNDIR/mariadbd.sock --pid-file=$RUNDIR/mariadbd.pid --log-error=$RUNDIR/mariadbd.err \
    --lower-case-table-names=1 --character-set-server=utf8mb4 --collation-server=utf8mb4_unicode_ci \
    --sql-mode="MSSQL,NO_ENGINE_SUBSTITUTION" --log-bin-trust-function-creators=1 \
    --skip-name-resolve --max-connections=300 > /dev/null 2>&1 &
  for i in $(seq 1 60); do mariadb_up && break; sleep 1; done
  mariadb_up || { echo "MariaDB did not start:"; tail -20 $RUNDIR/mariadbd.err; exit 1; }
fi
if [ $FRESH = 1 ] || [ $RELOAD = 1 ] || ! "${SQL[@]}" -e "USE TELDARA" 2>/dev/null; then
  for d in $("${SQL[@]}" -N -e "SHOW DATABASES" | grep -vxE "information_schema|mysql|performance_schema|sys"); do
    "${SQL[@]}" -e "DROP DATABASE \`$d\`"   # TELDARA and the other databases that database/*.sql creates
  done
  "${SQL[@]}" -e "CREATE DATABASE TELDARA CHARACTER SET utf8mb4 COLLATE utf8mb4_unicode_ci"
  for f in "$ROOT"/database/*.sql; do
    [ -e "$f" ] || continue
    echo "loading $(basename "$f")"
    "${SQL[@]}" --default-character-set=utf8mb4 TELDARA < "$f" || { echo "error in $f"; exit 1; }
  done
fi

# the stand-in
EXE="$HERE/bin/Debug/SqlServer.exe"
if [ ! -f "$EXE" ] || [ -n "$(find "$HERE" -name '*.vb' -newer "$EXE" -o -name '*.config' -newer "$EXE" -o -name '*.vbproj' -newer "$EXE" | grep -v '/obj/' | head -1)" ]; then
  (cd "$ROOT" && flock /tmp/teldara-build.lock dotnet build "$HERE/SqlServer.vbproj" -nologo -v q) || exit 1
fi
if [ -f $RUNDIR/standin.pid ]; then
  kill "$(cat $RUNDIR/standin.pid)" 2>/dev/null || true
  for i in $(seq 1 20); do (echo > /dev/tcp/127.0.0.1/$TDSPORT) 2>/dev/null || break; sleep 0.5; done
fi
nohup mono "$EXE" > $RUNDIR/standin.log 2>&1 &
echo $! > $RUNDIR/standin.pid
for i in $(seq 1 60); do (echo > /dev/tcp/127.0.0.1/$TDSPORT) 2>/dev/null && break; sleep 0.5; done
(echo > /dev/tcp/127.0.0.1/$TDSPORT) 2>/dev/null || { echo "stand-in did not start:"; cat $RUNDIR/standin.log; exit 1; }
echo "MariaDB on 127.0.0.1:$PORT (data $DATA), SQL Server stand-in on 127.0.0.1:$TDSPORT (log $RUNDIR/standin.log)"
echo "Connection string: Data Source=127.0.0.1,$TDSPORT;Initial Catalog=TELDARA;User ID=sa;Password=sa"
echo "Stop: kill \$(cat $RUNDIR/standin.pid) \$(cat $RUNDIR/mariadbd.pid)"
