# Shared by test.sh and start.sh: installs what the program needs (Debian), builds it, and starts
# the local PostgreSQL that holds the ORCA stand-in (stubs/orca.sql). Source it from the repo root.
set -euo pipefail
ROOT=$(pwd)
BIN="$ROOT/src/bin/Release/net48"
PGPORT=${PGPORT:-55432}
PGDATA=${PGDATA:-/var/tmp/orcafamily-pg}
export MONO_IOMAP=all

install_packages() {
  local need=()
  command -v mono >/dev/null && [ -f /usr/lib/mono/4.5/Mono.Data.Sqlite.dll ] || need+=(mono-complete)
  command -v Xvfb >/dev/null || need+=(xvfb xauth)
  fc-list 2>/dev/null | grep -qi ipagothic || need+=(fonts-ipafont-gothic)
  command -v sqlite3 >/dev/null || need+=(sqlite3)
  ls /usr/lib/postgresql/*/bin/initdb >/dev/null 2>&1 || need+=(postgresql)
  if [ ${#need[@]} -gt 0 ]; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq "${need[@]}" >/dev/null
  fi
}

build() {
  dotnet build "$ROOT/${1:-src/ORCAFamily.vbproj}" -c Release -nologo -v q
}

# A cluster owned by the postgres user (root can't run initdb), on 127.0.0.1 only.
start_postgres() {
  local pgbin; pgbin=$(ls -d /usr/lib/postgresql/*/bin | sort -V | tail -n 1)
  if [ ! -f "$PGDATA/PG_VERSION" ]; then
    mkdir -p "$PGDATA" && chown postgres:postgres "$PGDATA"
    su postgres -s /bin/sh -c "$pgbin/initdb -D $PGDATA -U postgres --auth=trust -E UTF8 --locale=C.UTF-8" >/dev/null
  fi
  if ! su postgres -s /bin/sh -c "$pgbin/pg_ctl -D $PGDATA status" >/dev/null 2>&1; then
    su postgres -s /bin/sh -c "$pgbin/pg_ctl -D $PGDATA -l $PGDATA/server.log -w start -o '-p $PGPORT -k /tmp -c listen_addresses=127.0.0.1'" >/dev/null
  fi
}

# Creates database $1 from the ORCA stand-in schema and sample, when it is missing.
load_orca() {
  if ! psql -h 127.0.0.1 -p "$PGPORT" -U postgres -Atc "SELECT 1 FROM pg_database WHERE datname='$1'" | grep -q 1; then
    psql -h 127.0.0.1 -p "$PGPORT" -U postgres -qc "CREATE DATABASE $1" >/dev/null
    psql -h 127.0.0.1 -p "$PGPORT" -U postgres -d "$1" -q -v ON_ERROR_STOP=1 -f "$ROOT/stubs/orca.sql" >/dev/null
  fi
}

start_display() {
  if [ -z "${DISPLAY:-}" ]; then
    Xvfb :99 -screen 0 1280x1024x24 >/dev/null 2>&1 &
    export DISPLAY=:99
    sleep 1
  fi
}
