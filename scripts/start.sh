#!/usr/bin/env bash
# Installs what is missing, builds, creates and loads the database and serves the site on 127.0.0.1:SITE_PORT.
set -euo pipefail
. "$(dirname "$0")/settings.sh"
"$ROOT/scripts/install.sh"
dotnet build "$ROOT/src/App.vbproj" -nologo -v:q
"$ROOT/scripts/stop.sh"
mkdir -p "$RUN"

# PostgreSQL: the machine's cluster, a user and a database loaded from db/schema.sql.
read -r ver cluster _ < <(pg_lsclusters -h | head -1)
pg_ctlcluster "$ver" "$cluster" start >/dev/null 2>&1 || true
until pg_isready -q -h 127.0.0.1; do sleep 0.5; done
su postgres -c "psql -q -v ON_ERROR_STOP=1" <<SQL
SELECT 'CREATE ROLE $DB_NAME LOGIN PASSWORD ''$DB_NAME''' WHERE NOT EXISTS (SELECT FROM pg_roles WHERE rolname = '$DB_NAME')\gexec
DROP DATABASE IF EXISTS $DB_NAME WITH (FORCE);
CREATE DATABASE $DB_NAME OWNER $DB_NAME;
SQL
PGPASSWORD=$DB_NAME psql -q -h 127.0.0.1 -U "$DB_NAME" -d "$DB_NAME" -v ON_ERROR_STOP=1 -f "$ROOT/db/schema.sql" >/dev/null

# The site: fastcgi-mono-server4 runs the build in src/, nginx serves it and the npm script files.
cd "$ROOT/src"
setsid fastcgi-mono-server4 /applications=/:"$ROOT/src" /socket=tcp:127.0.0.1:$FASTCGI_PORT >"$RUN/fastcgi.log" 2>&1 &
echo $! >"$RUN/fastcgi.pid"
cat >"$RUN/nginx.conf" <<CONF
worker_processes 1;
pid $RUN/nginx.pid;
error_log $RUN/nginx-error.log;
events { worker_connections 64; }
http {
  access_log off;
  client_body_temp_path $RUN; fastcgi_temp_path $RUN; proxy_temp_path $RUN; uwsgi_temp_path $RUN; scgi_temp_path $RUN;
  types { text/javascript js; text/plain txt; }
  server {
    listen 127.0.0.1:$SITE_PORT;
    root $ROOT/src;
    location = /jqueryui/js/jquery.js { alias $ROOT/node_modules/jquery/dist/jquery.min.js; }
    location = /jqueryui/js/jquery.dataTables.js { alias $ROOT/node_modules/datatables.net/js/jquery.dataTables.min.js; }
    location / {
      include /etc/nginx/fastcgi_params;
      fastcgi_param PATH_INFO "";
      fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
      fastcgi_pass 127.0.0.1:$FASTCGI_PORT;
    }
  }
}
CONF
/usr/sbin/nginx -c "$RUN/nginx.conf"
url="http://127.0.0.1:$SITE_PORT/LabResult/SampleReceiptReject.aspx"
for i in $(seq 1 120); do
  code=$(curl -s -o /dev/null -w '%{http_code}' "$url" || true)
  [ "$code" = 302 ] && break
  sleep 1
done
echo "Site: $url (sign in as LABUSER, password lab123)"
