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

root=$PWD/src
if [ "$db" != pharmacystore ]; then
    root=$(mktemp -d)
    ln -s "$PWD"/src/{bin,PharmacyStore,Scripts,App_Data} "$root"/
    sed "s/Database=pharmacystore;/Database=$db;/" src/web.config > "$root/web.config"
fi
run=$(mktemp -d)
chmod a+rwx "$run"
cat > "$run/nginx.conf" <<CONF
daemon off;
pid $run/nginx.pid;
error_log $run/error.log;
events {}
http {
    access_log off;
    client_body_temp_path $run/body;
    fastcgi_temp_path $run/fastcgi;
    proxy_temp_path $run/proxy;
    uwsgi_temp_path $run/uwsgi;
    scgi_temp_path $run/scgi;
    server {
        listen 127.0.0.1:8080;
        root $root;
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_param PATH_INFO "";
            fastcgi_pass 127.0.0.1:9000;
        }
    }
}
CONF
trap 'kill $(jobs -p) 2>/dev/null; rm -rf "$run"; exit' INT TERM EXIT
fastcgi-mono-server4 /applications=/:"$root"/ /socket=tcp:127.0.0.1:9000 &
nginx -c "$run/nginx.conf" &
echo "Serving http://127.0.0.1:8080/PharmacyStore/StoreReturnMarking.aspx until Ctrl+C"
wait
