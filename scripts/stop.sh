#!/usr/bin/env bash
# Stops nginx and the FastCGI server that scripts/start.sh started, then PostgreSQL
# (--site-only leaves PostgreSQL running).
root=$(cd "$(dirname "$0")/.." && pwd)
run=$root/.run
[ -f "$run/nginx/nginx.pid" ] && nginx -c "$run/nginx/nginx.conf" -s stop 2>/dev/null
[ -f "$run/fastcgi.pid" ] && kill -- -"$(cat "$run/fastcgi.pid")" 2>/dev/null
rm -f "$run/fastcgi.pid"
if [ "${1:-}" != --site-only ]; then
  pg_ctlcluster "$(ls /etc/postgresql | sort -V | tail -n 1)" main stop 2>/dev/null
fi
exit 0
