#!/bin/sh
# Creates the TurboDoc databases for the SQL Server stand-in (stubs/OleDb): <folder>/localhost/ with the
# common database ComuneTDoc and the database of the company DEMO (DEMOTDOC), schema and seed rows.
# Usage: create-db.sh <folder>   then run the programs with TURBODOC_SQLDATA=<folder>
set -e
db=$(cd "$(dirname "$0")" && pwd)
out="${1:?usage: create-db.sh <folder>}/localhost"
mkdir -p "$out"
for pair in comunetdoc:comunetdoc demotdoc:societa; do
  rm -f "$out/${pair%%:*}.sqlite"
  # Text columns compare without regard to case, as with SQL Server's default collation.
  sed -E 's/\b(n?varchar\([0-9]+\)|text)( |,|$)/\1 COLLATE NOCASE\2/Ig' "$db/${pair##*:}.sql" | sqlite3 "$out/${pair%%:*}.sqlite"
done
echo "databases created in $out"
