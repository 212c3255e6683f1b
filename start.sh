#!/usr/bin/env bash
# Starts the Outlet Rate Editing page: PostgreSQL with the schema, the site under
# fastcgi-mono-server4 behind nginx on 127.0.0.1:$PORT. Installs with apt-get what is missing.
set -euo pipefail
cd "$(dirname "$0")"
PORT=${PORT:-8080}
FCGI_PORT=${FCGI_PORT:-9081}

need=""
command -v mcs >/dev/null || need="$need mono-devel"
command -v fastcgi-mono-server4 >/dev/null || need="$need mono-fastcgi-server4"
command -v nginx >/dev/null || need="$need nginx-light"
command -v llvm-rc >/dev/null || need="$need llvm"
command -v pg_ctlcluster >/dev/null || need="$need postgresql"
command -v curl >/dev/null || need="$need curl"
if [ -n "$need" ]; then
    apt-get update -q
    DEBIAN_FRONTEND=noninteractive apt-get install -y -q $need
fi

dotnet build src/App.vbproj -v q -nologo

# Database: role and database stores, the schema and the example data on first start
pg_ctlcluster 15 main start 2>/dev/null || true
psql_su() { runuser -u postgres -- psql -v ON_ERROR_STOP=1 -qtA "$@"; }
[ "$(psql_su -c "SELECT 1 FROM pg_roles WHERE rolname = 'stores'")" = 1 ] ||
    psql_su -c "CREATE ROLE stores LOGIN PASSWORD 'stores'"
if [ "$(psql_su -c "SELECT 1 FROM pg_database WHERE datname = 'stores'")" != 1 ]; then
    psql_su -c "CREATE DATABASE stores OWNER stores"
    PGPASSWORD=stores psql -h localhost -U stores -d stores -v ON_ERROR_STOP=1 -q -f db/schema.sql -f db/example.sql
fi

# Site: fastcgi-mono-server4 behind nginx, both on loopback
mkdir -p run
[ ! -f run/nginx.pid ] || nginx -p "$PWD/run" -c "$PWD/run/nginx.conf" -s stop 2>/dev/null || true
pkill -f "fastcgi-mono-server4.exe /applications=/:$PWD/site/" || true
sleep 1
nohup fastcgi-mono-server4 /applications=/:"$PWD/site/" /socket=tcp:127.0.0.1:$FCGI_PORT > run/fastcgi.log 2>&1 &
cat > run/nginx.conf <<CONF
pid $PWD/run/nginx.pid;
error_log $PWD/run/nginx-error.log;
events {}
http {
    access_log off;
    server {
        listen 127.0.0.1:$PORT;
        root $PWD/site;
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_param PATH_INFO "";
            fastcgi_pass 127.0.0.1:$FCGI_PORT;
        }
    }
}
CONF
nginx -p "$PWD/run" -c "$PWD/run/nginx.conf"

for i in $(seq 60); do
    curl -sf -o /dev/null "http://127.0.0.1:$PORT/SignIn.ashx" && break
    sleep 2
done
echo "Sign in: http://127.0.0.1:$PORT/SignIn.ashx?UserCode=U1&UserName=Admin&HoCode=HO1&IndentOutletCode=OUT1&IndentOutletName=Main+Store&PHCode=PH1&PHOUTLET=Pharmacy"
