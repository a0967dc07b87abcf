#!/usr/bin/env bash
# Makes the databases (SQLite files under the .mdb names the code opens) from the schema scripts beside them.
set -euo pipefail
cd "$(dirname "$0")"
for db in chp20162 chpVocabulary; do
  rm -f "$db.mdb"
  sqlite3 "$db.mdb" < "$db.sql"
done
