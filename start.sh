#!/usr/bin/env bash
# Builds the page and its stand-ins, starts PostgreSQL, the FastCGI server and nginx on 127.0.0.1, and
# prints the address to open. `./start.sh test` also runs the tests, then stops what it started.
set -euo pipefail
cd "$(dirname "$0")"
root=$(pwd)
port=${PORT:-8080}
fastcgi_port=${FASTCGI_PORT:-9000}
run=$root/.run
mkdir -p "$run"

missing=()
command -v fastcgi-mono-server4 >/dev/null || missing+=(mono-fastcgi-server4)
command -v nginx >/dev/null || missing+=(nginx-light)
command -v pg_ctlcluster >/dev/null || missing+=(postgresql)
if [ ${#missing[@]} -gt 0 ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq "${missing[@]}" >/dev/null
fi

dotnet build stubs/SignIn/SignIn.vbproj -nologo -v q
dotnet build src/App.vbproj -nologo -v q

pids=()
stop() { for ((i = ${#pids[@]} - 1; i >= 0; i--)); do kill "${pids[i]}" 2>/dev/null || true; done; }
trap stop EXIT

read -r version cluster _ < <(pg_lsclusters -h | head -n 1)
if ! pg_ctlcluster "$version" "$cluster" status >/dev/null 2>&1; then
  pg_ctlcluster "$version" "$cluster" start
  pids+=("$(head -n 1 "/var/lib/postgresql/$version/$cluster/postmaster.pid")")
fi
psql_admin() { runuser -u postgres -- psql -q -v ON_ERROR_STOP=1 "$@"; }
if [ -z "$(psql_admin -tAc "SELECT 1 FROM pg_roles WHERE rolname = 'localgroups'")" ]; then
  psql_admin -c "CREATE ROLE localgroups LOGIN PASSWORD 'localgroups'"
fi
if [ -z "$(psql_admin -tAc "SELECT 1 FROM pg_database WHERE datname = 'localgroups'")" ]; then
  psql_admin -c "CREATE DATABASE localgroups OWNER localgroups"
  PGPASSWORD=localgroups psql -q -v ON_ERROR_STOP=1 -h localhost -U localgroups -d localgroups -f src/App_Data/schema.sql
fi

fastcgi-mono-server4 /applications=/:"$root/src" /socket=tcp:127.0.0.1:"$fastcgi_port" /printlog=False > "$run/fastcgi.log" 2>&1 &
pids+=($!)
cat > "$run/nginx.conf" <<CONF
pid $run/nginx.pid;
error_log $run/nginx-error.log;
events {}
http {
  access_log off;
  server {
    listen 127.0.0.1:$port;
    root $root/src;
    location / {
      include /etc/nginx/fastcgi_params;
      fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
      fastcgi_param PATH_INFO "";
      fastcgi_pass 127.0.0.1:$fastcgi_port;
    }
  }
}
CONF
nginx -c "$run/nginx.conf" -g "daemon off;" &
pids+=($!)

address="http://127.0.0.1:$port"
for _ in $(seq 60); do curl -s -o /dev/null "$address/signin.aspx" && break; sleep 1; done
echo "Open $address/signin.aspx?UserID=admin&ForUserID=jsmith&ForFirstName=John&ForSurname=Smith&ReturnUrl=/admin/users/addlocalgroups.aspx"

if [ "${1:-}" = test ]; then
  SITE_URL=$address dotnet test tests/Tests.vbproj -nologo
else
  echo "Press Ctrl+C to stop."
  wait
fi
