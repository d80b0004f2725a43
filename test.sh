#!/usr/bin/env bash
# Builds, loads a fresh test database from the schema and runs the tests against it.
set -euo pipefail
cd "$(dirname "$0")"
pg_ctlcluster 15 main start 2>/dev/null || true
runuser -u postgres -- dropdb --if-exists --force pharmacystore_test
./start.sh pharmacystore_test
dotnet test tests
