#!/bin/bash
# bash run.sh start: builds the site, loads the database afresh and serves the site on 127.0.0.1.
# bash run.sh test:  the same, then runs the tests against it.
set -e
cd "$(dirname "$0")"
PORT=${PORT:-8080}                 # nginx: the address to open
FASTCGI_PORT=${FASTCGI_PORT:-9000} # fastcgi-mono-server4, behind nginx
RUN=$PWD/.run
mkdir -p "$RUN"

dotnet build src/App.vbproj -nologo -v q

# PostgreSQL (Debian's cluster); the site's connection string is in site/web.config.
pg_ctlcluster 15 main start 2>/dev/null || true
runuser -u postgres -- psql -q -v ON_ERROR_STOP=1 \
  -c "DROP DATABASE IF EXISTS bedshift WITH (FORCE)" \
  -c "DO \$\$BEGIN IF NOT EXISTS (SELECT FROM pg_roles WHERE rolname = 'bedshift') THEN CREATE ROLE bedshift LOGIN PASSWORD 'bedshift'; END IF; END\$\$" \
  -c "CREATE DATABASE bedshift OWNER bedshift"
PGPASSWORD=bedshift psql -q -v ON_ERROR_STOP=1 -h 127.0.0.1 -U bedshift bedshift -f db/schema.sql -f db/seed.sql

# fastcgi-mono-server4 behind nginx (xsp4 does not start under Debian's Mono 6.8).
[ -f "$RUN/nginx.pid" ] && nginx -c "$RUN/nginx.conf" -s stop 2>/dev/null || true
[ -f "$RUN/mono.pid" ] && kill "$(cat "$RUN/mono.pid")" 2>/dev/null || true
sleep 1
nohup fastcgi-mono-server4 /applications=/:"$PWD/site" /socket=tcp:127.0.0.1:$FASTCGI_PORT > "$RUN/mono.log" 2>&1 &
echo $! > "$RUN/mono.pid"
cat > "$RUN/nginx.conf" <<CONF
pid $RUN/nginx.pid;
error_log $RUN/nginx.log;
events {}
http {
    include /etc/nginx/mime.types;
    access_log off;
    server {
        listen 127.0.0.1:$PORT;
        root $PWD/site;
        location /javascript/ { alias /usr/share/javascript/; }
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_split_path_info ^(.+?\.aspx)(/.*)\$;
            fastcgi_param PATH_INFO \$fastcgi_path_info;
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_pass 127.0.0.1:$FASTCGI_PORT;
        }
    }
}
CONF
nginx -c "$RUN/nginx.conf"
export BEDSHIFT_URL=http://127.0.0.1:$PORT
for i in $(seq 60); do curl -sf -o /dev/null "$BEDSHIFT_URL/SignIn.aspx" && break; sleep 1; done
echo "Bed Shift: $BEDSHIFT_URL/IP/BedShift.aspx (sign in through the stand-in: U1, HO1, OUT1)"

if [ "$1" = test ]; then
  export BEDSHIFT_DB=$(sed -n 's/.*connectionString="\([^"]*\)".*/\1/p' site/web.config)
  dotnet test tests -nologo
fi
