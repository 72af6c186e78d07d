#!/bin/bash
# Starts the program on the stand-in for the Jet OLE DB provider (stubs/OleDb.vb): builds it, makes
# the SQLite database from stubs/Northwind.sql where c:\dados\Access\Northwind.mdb maps when it is
# missing, and runs the exe with Mono.
set -e
cd "$(dirname "$0")/.."
export JET_DRIVE_ROOT="${JET_DRIVE_ROOT:-$PWD/stubs/drive}"
database="$JET_DRIVE_ROOT/dados/Access/Northwind.mdb"
if [ ! -f "$database" ]; then
    mkdir -p "$(dirname "$database")"
    sqlite3 "$database" < stubs/Northwind.sql
fi
dotnet build src --nologo -v q
exec mono src/bin/Debug/net48/MenuListView.exe "$@"
