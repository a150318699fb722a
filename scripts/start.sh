#!/usr/bin/env bash
# Starts the program as a user does, with the stand-ins from stubs/: the ORCA stand-in on a local
# PostgreSQL, the family database (SQL Server Compact stand-in) made from src/family.sql when
# missing, and the settings file pointing at both. Arguments go to the program (a patient number).
cd "$(dirname "$0")/.."
source scripts/common.sh
install_packages
build
start_postgres
load_orca orca
[ -f "$BIN/orcafamily.sdf" ] || sqlite3 "$BIN/orcafamily.sdf" < src/family.sql
if [ ! -f "$BIN/ORCAFamily.ini" ]; then
  printf '[DB]\nType=0\nFileCE=%s\n[ORCA]\nAddress=127.0.0.1\nPort=%s\nDatabase=orca\nUser=postgres\nPassword=\nPatientDigits=5\n' \
    "$BIN/orcafamily.sdf" "$PGPORT" > "$BIN/ORCAFamily.ini"
fi
start_display
cd "$BIN"
exec mono ORCAFamily.exe "$@"
