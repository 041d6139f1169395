#!/usr/bin/env bash
# ./site.sh start: builds the site, starts MariaDB (with the schema on first start), fastcgi-mono-server4
# and nginx, all on 127.0.0.1, and prints the address to open. ./site.sh stop: stops them.
set -euo pipefail
root=$(cd "$(dirname "$0")" && pwd)
site=$root/src
run=$root/.run
DB_PORT=3407 FASTCGI_PORT=9480 WEB_PORT=8480
db=(--no-defaults --socket="$run/mysql.sock" -uroot)

stop() {
    for name in nginx fastcgi mariadb; do
        if [ -f "$run/$name.pid" ]; then kill "$(cat "$run/$name.pid")" 2>/dev/null || true; rm -f "$run/$name.pid"; fi
    done
}

start() {
    stop
    mkdir -p "$run/tmp"
    dotnet build "$site/App.vbproj" -nologo -v:q
    local fresh=
    if [ ! -d "$run/db" ]; then
        mariadb-install-db --no-defaults --user=root --datadir="$run/db" --auth-root-authentication-method=socket --skip-test-db >"$run/db-install.log"
        fresh=1
    fi
    mariadbd --no-defaults --user=root --datadir="$run/db" --socket="$run/mysql.sock" --pid-file="$run/mariadb.pid" \
        --bind-address=127.0.0.1 --port=$DB_PORT --skip-name-resolve --skip-log-bin >"$run/mariadb.log" 2>&1 &
    for _ in $(seq 100); do mariadb-admin "${db[@]}" ping >/dev/null 2>&1 && break; sleep 0.2; done
    if [ -n "$fresh" ]; then
        { echo "CREATE DATABASE helpdesk; CREATE USER helpdesk@'127.0.0.1' IDENTIFIED BY 'helpdesk';"
          echo "GRANT ALL ON helpdesk.* TO helpdesk@'127.0.0.1'; USE helpdesk;"
          cat "$site/App_Data/schema.sql" "$root/stubs/helpdesk.sql"; } | mariadb "${db[@]}"
    fi
    fastcgi-mono-server4 /applications=/:"$site" /socket=tcp:127.0.0.1:$FASTCGI_PORT >"$run/fastcgi.log" 2>&1 &
    echo $! >"$run/fastcgi.pid"
    cat >"$run/nginx.conf" <<CONF
user root;
pid $run/nginx.pid;
error_log $run/nginx-error.log;
events {}
http {
    access_log off;
    client_body_temp_path $run/tmp;
    fastcgi_temp_path $run/tmp;
    server {
        listen 127.0.0.1:$WEB_PORT;
        root $site;
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_param PATH_INFO "";
            fastcgi_pass 127.0.0.1:$FASTCGI_PORT;
        }
    }
}
CONF
    nginx -c "$run/nginx.conf" -p "$run"
    for _ in $(seq 150); do curl -sf -o /dev/null "http://127.0.0.1:$WEB_PORT/App_Themes/bank_theme1/bank.css" && break; sleep 0.2; done
    echo "Open http://127.0.0.1:$WEB_PORT/SignIn.axd?UserId=1&CustomerId=1&IsImport=1&MenuCaption=Import%20LC"
}

"${1:-start}"
