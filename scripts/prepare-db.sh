#!/usr/bin/env bash
# Usage: scripts/prepare-db.sh DBNAME [--fresh]
# Creates the role deathentry and the database DBNAME where they are missing (DBNAME anew with --fresh),
# then loads the schema and the stand-in sample rows. Starts PostgreSQL 15's main cluster where it doesn't answer.
set -euo pipefail
cd "$(dirname "$0")/.."
# A machine state may keep the pid and lock files of a server that no longer runs, and their pid may belong to
# another process or to that server, killed and not yet reaped: so ask the server itself, and drop each file
# whose pid is no live postgres (a reaped-to-be server has an empty command line).
if ! pg_isready -q; then
  for f in /var/lib/postgresql/15/main/postmaster.pid /var/run/postgresql/.s.PGSQL.5432.lock; do
    grep -qas postgres "/proc/$(head -1 "$f" 2>/dev/null)/cmdline" || rm -f "$f"
  done
  pg_ctlcluster 15 main start
fi
db=$1
as_postgres() { (cd / && runuser -u postgres -- "$@"); }
as_postgres psql -qtAc "SELECT 1 FROM pg_roles WHERE rolname = 'deathentry'" | grep -q 1 ||
  as_postgres psql -qc "CREATE ROLE deathentry LOGIN PASSWORD 'deathentry'"
if [ "${2:-}" = --fresh ]; then as_postgres dropdb --if-exists "$db"; fi
as_postgres psql -qtAc "SELECT 1 FROM pg_database WHERE datname = '$db'" | grep -q 1 || as_postgres createdb -O deathentry "$db"
PGPASSWORD=deathentry psql -q -h 127.0.0.1 -U deathentry -d "$db" -v ON_ERROR_STOP=1 \
  -f src/App_Data/schema.sql -f stubs/sample-data.sql
