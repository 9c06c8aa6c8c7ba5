#!/usr/bin/env bash
# Makes the stand-in databases of stubs/schema.sql (SQLite files in place of the Access ones)
# under the folder it is given: X2, eXtreme, PIB, PEB, Manifes and BC23, each with its database.
# Usage: bash stubs/makedb.sh FOLDER
set -e
while IFS= read -r line; do
  case $line in
    "-- "*" "*) ;;
    "-- "*) db="$1/${line#-- }"; mkdir -p "$(dirname "$db")"; rm -f "$db" ;;
    *) sqlite3 "$db" "$line" ;;
  esac
done < "$(dirname "$0")/schema.sql"
