#!/usr/bin/env bash
# Builds the page, makes sure PostgreSQL runs with the database (schema loaded when it is new),
# and serves src/ at http://127.0.0.1:8080/PharmacyStore/StoreReturnMarking.aspx until stopped (Ctrl+C).
# ./start.sh [database]: another database than web.config's is served from a web root whose web.config names it.
set -euo pipefail
cd "$(dirname "$0")"
db=${1:-pharmacystore}
dotnet build src/App.vbproj -nologo -v q
pg_ctlcluster 15 main start 2>/dev/null || true
as_postgres() { runuser -u postgres -- "$@"; }
as_postgres psql -tAc "SELECT 1 FROM pg_roles WHERE rolname = 'pharmacystore'" | grep -q 1 ||
    as_postgres psql -qc "CREATE ROLE pharmacystore LOGIN PASSWORD 'pharmacystore'"
if ! as_postgres psql -tAc "SELECT 1 FROM pg_database WHERE datname = '$db'" | grep -q 1; then
    as_postgres createdb -O pharmacystore "$db"
    PGPASSWORD=pharmacystore psql -q -h 127.0.0.1 -U pharmacystore -d "$db" -f src/App_Data/schema.sql
fi
