#!/usr/bin/env bash
# Lays out the program's data folder as an installer would: creates <folder> and every file the
# program expects there that is missing (file names matched without regard to case). The databases
# are SQLite files built from archivio.sql and StArchivio.sql (see stubs/ADODB). Needs sqlite3.
# Usage: layout.sh <folder>
set -e
[ $# -eq 1 ] || { echo "usage: $0 <folder>" >&2; exit 2; }
src="$(cd "$(dirname "$0")" && pwd)"
dest="$1"
mkdir -p "$dest"
missing() { ! ls -A "$dest" | grep -qixF "$1"; }
missing archivio.mdb && sqlite3 "$dest/archivio.mdb" < "$src/archivio.sql"
missing StArchivio.mdb && sqlite3 "$dest/StArchivio.mdb" < "$src/StArchivio.sql"
for f in schema.ini Empty rptAbbinamenti.rpt rptBilancio.rpt; do
  missing "$f" && cp "$src/$f" "$dest/$f"
done
exit 0
