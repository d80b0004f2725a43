#!/usr/bin/env bash
# Builds, serves the page on a fresh test database loaded from the schema, runs the tests, then stops the server.
set -euo pipefail
cd "$(dirname "$0")"
pg_ctlcluster 15 main start 2>/dev/null || true
runuser -u postgres -- dropdb --if-exists --force pharmacystore_test
./start.sh pharmacystore_test &
server=$!
trap 'kill $server' EXIT
for i in $(seq 120); do
    curl -sf -o /dev/null http://127.0.0.1:8080/PharmacyStore/StoreReturnMarking.aspx && break
    kill -0 $server && sleep 1
done
dotnet test tests
