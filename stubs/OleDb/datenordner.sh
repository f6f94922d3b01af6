#!/bin/sh
# Makes the data folder for a try of 001_PririLor from the schema (and example data) beside the
# stand-in: DIR/c:\bonitflexx (default DIR: the working directory), a folder of that literal name,
# to be picked as 001's data folder (its file watcher watches that folder).
# 001 opens Schankanlage.mdb, the watcher's filter is schankanlage.mdb; Linux tells the two names
# apart, so the file is schankanlage.mdb with Schankanlage.mdb as a link to it.
# A folder that already holds Schankanlage.mdb is left as it is. Needs sqlite3.
set -e
s=$(cd "$(dirname "$0")" && pwd)
d="${1:-.}/c:\\bonitflexx"
[ -e "$d/Schankanlage.mdb" ] && exit 0
mkdir -p "$d"
for db in Artikel User; do cat "$s/schema/$db.sql" "$s/beispiel/$db.sql" | sqlite3 "$d/$db.mdb"; done
sqlite3 "$d/schankanlage.mdb" < "$s/schema/Schankanlage.sql"
ln -s schankanlage.mdb "$d/Schankanlage.mdb"
