#!/usr/bin/env bash
# Creates the role, the database and the schema, then runs any further SQL files named:
#   bash setup-db.sh [database] [file.sql ...]   (database dew2018 by default)
# Runs as root with PostgreSQL started; the connection string in app.config names the role.
set -e
DB=${1:-dew2018}
cd "$(dirname "$0")"
admin() { su postgres -c "psql -v ON_ERROR_STOP=1 -qAt -c \"$1\""; }
[ "$(admin "SELECT 1 FROM pg_roles WHERE rolname = 'dew2018'")" = 1 ] || admin "CREATE ROLE dew2018 LOGIN PASSWORD 'dew2018'"
admin "DROP DATABASE IF EXISTS $DB" 2>/dev/null
admin "CREATE DATABASE $DB OWNER dew2018"
for f in schema.sql "${@:2}"; do
  PGPASSWORD=dew2018 psql -v ON_ERROR_STOP=1 -q -h 127.0.0.1 -U dew2018 -d "$DB" -f "$f"
done
