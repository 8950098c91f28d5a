#!/bin/sh
# Builds the program's SQLite databases in <outdir> from the scripts beside this file:
# TAROT.mdb and TAROT.es-MX.mdb from TAROT.sql, TAROT.en-US.mdb and TAROT.en-GB.mdb from TAROT.en.sql.
# The deck's pictures are read from ../Resources.
set -e
[ -n "$1" ] || { echo "usage: $0 <outdir>" >&2; exit 2; }
mkdir -p "$1"
OUT=$(cd "$1" && pwd)
DIR=$(cd "$(dirname "$0")" && pwd)
cd "$DIR/../Resources"
for DB in TAROT.mdb:TAROT.sql TAROT.es-MX.mdb:TAROT.sql TAROT.en-US.mdb:TAROT.en.sql TAROT.en-GB.mdb:TAROT.en.sql; do
  rm -f "$OUT/${DB%%:*}"
  sqlite3 -bail "$OUT/${DB%%:*}" < "$DIR/${DB#*:}"
done
