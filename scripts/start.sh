#!/usr/bin/env bash
# Builds the site, then starts PostgreSQL (creating the radiology role and database if missing and
# loading the schema), the Mono FastCGI server and nginx, and prints the page's URL.
# Ports: HTTP_PORT (8080) and FCGI_PORT (9000), both on 127.0.0.1.
set -euo pipefail
root=$(cd "$(dirname "$0")/.." && pwd)
run=$root/.run
http_port=${HTTP_PORT:-8080}
fcgi_port=${FCGI_PORT:-9000}
mkdir -p "$run/tmp" "$run/nginx"
"$root/scripts/build.sh"

pg_version=$(ls /etc/postgresql | sort -V | tail -n 1)
pg_ctlcluster "$pg_version" main status >/dev/null || pg_ctlcluster "$pg_version" main start
as_postgres() { su postgres -c "$1"; }
as_postgres "psql -tAc \"SELECT 1 FROM pg_roles WHERE rolname = 'radiology'\"" | grep -q 1 ||
  as_postgres "psql -qc \"CREATE ROLE radiology LOGIN PASSWORD 'radiology'\""
as_postgres "psql -tAc \"SELECT 1 FROM pg_database WHERE datname = 'radiology'\"" | grep -q 1 ||
  as_postgres "createdb -O radiology radiology"
PGPASSWORD=radiology psql -h 127.0.0.1 -U radiology -d radiology -q -v ON_ERROR_STOP=1 -f "$root/src/App_Data/Schema.sql"

"$root/scripts/stop.sh" --site-only
# Mono compiles the VB pages by running vbnc from PATH: stubs/vbnc hands that on to Roslyn.
PATH="$root/stubs:$PATH" MONO_IOMAP=all TMPDIR="$run/tmp" setsid fastcgi-mono-server4 \
  /applications=/:"$root/src" /socket=tcp:127.0.0.1:$fcgi_port >"$run/fastcgi.log" 2>&1 &
echo $! >"$run/fastcgi.pid"
cat >"$run/nginx/nginx.conf" <<CONF
pid $run/nginx/nginx.pid;
error_log $run/nginx/error.log;
events {}
http {
  access_log off;
  client_body_temp_path $run/nginx/body;
  fastcgi_temp_path $run/nginx/fastcgi;
  proxy_temp_path $run/nginx/proxy;
  uwsgi_temp_path $run/nginx/uwsgi;
  scgi_temp_path $run/nginx/scgi;
  server {
    listen 127.0.0.1:$http_port;
    root $root/src;
    location / {
      fastcgi_pass 127.0.0.1:$fcgi_port;
      include /etc/nginx/fastcgi_params;
      fastcgi_param PATH_INFO "";
      fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
    }
  }
}
CONF
nginx -c "$run/nginx/nginx.conf"
for _ in $(seq 1 60); do
  curl -s -o /dev/null "http://127.0.0.1:$http_port/Login.aspx" && break
  sleep 1
done
echo "Page: http://127.0.0.1:$http_port/Radiology/RadiologyResultPrinting.aspx?Module=RAD"
echo "Stop: scripts/stop.sh"
