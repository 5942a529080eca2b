#!/usr/bin/env bash
# Usage: scripts/prepare-db.sh DBNAME [--fresh]
# Creates the role deathentry and the database DBNAME where they are missing (DBNAME anew with --fresh),
# then loads the schema and the stand-in sample rows. PostgreSQL must be running.
set -euo pipefail
cd "$(dirname "$0")/.."
db=$1
as_postgres() { (cd / && runuser -u postgres -- "$@"); }
as_postgres psql -qtAc "SELECT 1 FROM pg_roles WHERE rolname = 'deathentry'" | grep -q 1 ||
  as_postgres psql -qc "CREATE ROLE deathentry LOGIN PASSWORD 'deathentry'"
if [ "${2:-}" = --fresh ]; then as_postgres dropdb --if-exists "$db"; fi
as_postgres psql -qtAc "SELECT 1 FROM pg_database WHERE datname = '$db'" | grep -q 1 || as_postgres createdb -O deathentry "$db"
PGPASSWORD=deathentry psql -q -h 127.0.0.1 -U deathentry -d "$db" -v ON_ERROR_STOP=1 \
  -f src/App_Data/schema.sql -f stubs/sample-data.sql
