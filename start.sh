#!/bin/sh
# Builds the page, creates its database from src/schema.sql where it is missing, loads the stand-in
# rows of stubs/sample.sql, and serves the site on 127.0.0.1:$PORT (8080 unless set) with nginx in
# front of fastcgi-mono-server4 (on 127.0.0.1:$FCGI_PORT, 9000 unless set), both as the user who runs
# it, so that nginx reaches its temp folders under .run/ wherever the project is. Run again to restart.
set -eu
cd "$(dirname "$0")"
top=$(pwd)
PORT=${PORT:-8080}
FCGI_PORT=${FCGI_PORT:-9000}
run=$top/.run
mkdir -p "$run/tmp" src/App_Data
(cd src && npm install --no-audit --no-fund --silent && dotnet build -nologo -v q)
[ -f src/App_Data/refund.db ] || sqlite3 src/App_Data/refund.db < src/schema.sql
sqlite3 src/App_Data/refund.db < stubs/sample.sql
[ -f "$run/nginx.pid" ] && nginx -c "$run/nginx.conf" -s stop 2>/dev/null || true
[ -f "$run/fastcgi.pid" ] && kill "$(cat "$run/fastcgi.pid")" 2>/dev/null || true
sleep 1
cat > "$run/nginx.conf" <<CONF
user $(id -un) $(id -gn);
worker_processes 1;
pid $run/nginx.pid;
error_log $run/nginx.log;
events {}
http {
    access_log off;
    client_body_temp_path $run/tmp/body;
    fastcgi_temp_path $run/tmp/fastcgi;
    proxy_temp_path $run/tmp/proxy;
    uwsgi_temp_path $run/tmp/uwsgi;
    scgi_temp_path $run/tmp/scgi;
    server {
        listen 127.0.0.1:$PORT;
        root $top/src;
        location / {
            fastcgi_split_path_info ^(.+\.aspx)(/.*)\$;
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO \$fastcgi_path_info;
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_pass 127.0.0.1:$FCGI_PORT;
        }
    }
}
CONF
nohup fastcgi-mono-server4 /applications=/:"$top/src" /socket=tcp:127.0.0.1:"$FCGI_PORT" > "$run/fastcgi.log" 2>&1 &
echo $! > "$run/fastcgi.pid"
nginx -c "$run/nginx.conf"
for i in $(seq 60); do
  curl -sf -o /dev/null "http://127.0.0.1:$PORT/SignIn.aspx" && break
  sleep 1
done
echo "Open http://127.0.0.1:$PORT/SignIn.aspx?UserCode=NURSE1&UserName=Mary%20Joseph&OutletCode=NS1&HoCode=HO1&IpNo=IP2026001&Pt_No=PT1001&DoCode=DR1&ReqDefaultUser=Y"
