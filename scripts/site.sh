#!/usr/bin/env bash
# What the test and start commands share: install what is missing, build, and start or stop MariaDB and the
# site (Mono's FastCGI server behind nginx) on 127.0.0.1. Sourced by scripts/test.sh and scripts/start.sh.
set -euo pipefail
ROOT=$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)
RUN=$ROOT/.run
SITE=$ROOT/site
DB_PORT=3306
FCGI_PORT=9000
export DOTNET_CLI_TELEMETRY_OPTOUT=1 DOTNET_NOLOGO=1

install_missing() {
    local wanted=(mono-complete mono-fastcgi-server4 nginx-light mariadb-server)
    local missing=()
    for package in "${wanted[@]}"; do
        dpkg -s "$package" >/dev/null 2>&1 || missing+=("$package")
    done
    if [ ${#missing[@]} -gt 0 ]; then
        apt-get update
        DEBIAN_FRONTEND=noninteractive apt-get install -y --no-install-recommends "${missing[@]}"
    fi
    [ -d "$ROOT/node_modules/jquery-ui-dist" ] || (cd "$ROOT" && npm install --no-audit --no-fund)
}

build() {
    dotnet build "$ROOT/src/App.vbproj" -nologo -v quiet
}

wait_for() { # command to retry for up to 30 s
    for _ in $(seq 60); do "$@" >/dev/null 2>&1 && return 0; sleep 0.5; done
    echo "timed out waiting for: $*" >&2
    return 1
}

sql() { mariadb --socket="$RUN/mysqld.sock" -uroot "$@"; }

# Starts MariaDB on a new, empty data folder, with the site's database, its user and its tables.
start_database() {
    rm -rf "$RUN/db"
    mkdir -p "$RUN/db"
    mariadb-install-db --user=root --datadir="$RUN/db" --auth-root-authentication-method=socket >"$RUN/db-install.log" 2>&1
    mariadbd --user=root --datadir="$RUN/db" --socket="$RUN/mysqld.sock" --pid-file="$RUN/mysqld.pid" \
        --bind-address=127.0.0.1 --port=$DB_PORT --log-error="$RUN/mysqld.log" &
    wait_for sql -e "SELECT 1"
    sql -e "CREATE DATABASE pharmacystore; CREATE USER 'pharmacy'@'127.0.0.1' IDENTIFIED BY 'pharmacy';
            GRANT ALL ON pharmacystore.* TO 'pharmacy'@'127.0.0.1';"
    sql pharmacystore < "$ROOT/src/Database/schema.sql"
}

# Serves the built site at http://127.0.0.1:$1/.
start_site() {
    local port=$1
    mkdir -p "$RUN/nginx"
    sed -e "s#@USER@#$(id -un) $(id -gn)#g" -e "s#@RUN@#$RUN#g" -e "s#@SITE@#$SITE#g" -e "s#@PORT@#$port#g" -e "s#@FCGI_PORT@#$FCGI_PORT#g" \
        "$ROOT/src/Host/nginx.conf" > "$RUN/nginx/nginx.conf"
    fastcgi-mono-server4 /applications=/:"$SITE" /socket=tcp:127.0.0.1:$FCGI_PORT /printlog=false >"$RUN/fastcgi.log" 2>&1 &
    echo $! > "$RUN/fastcgi.pid"
    nginx -c "$RUN/nginx/nginx.conf" -p "$RUN/nginx"
    wait_for curl -sf -o /dev/null "http://127.0.0.1:$port/Login.aspx"
}

stop_all() {
    [ -f "$RUN/nginx/nginx.pid" ] && nginx -c "$RUN/nginx/nginx.conf" -p "$RUN/nginx" -s stop 2>/dev/null || true
    [ -f "$RUN/fastcgi.pid" ] && kill "$(cat "$RUN/fastcgi.pid")" 2>/dev/null || true
    [ -f "$RUN/mysqld.pid" ] && kill "$(cat "$RUN/mysqld.pid")" 2>/dev/null || true
    rm -f "$RUN/fastcgi.pid"
    sleep 1
}
