#!/usr/bin/env bash
# Sourced by start.sh and test.sh: installs what the site needs (Debian), builds it, and starts and stops the site
# with the stand-ins for the hospital's own services: PostgreSQL, the FTP document server, the mail server.
ROOT=$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)
SITE=$ROOT/site
RUN=${RUN_DIR:-/tmp/surgery-desk}
PG_BIN=/usr/lib/postgresql/15/bin
export MAIL_DIR=$RUN/mail/new FTP_ROOT=$RUN/ftp SITE_URL=http://127.0.0.1:8080
export DB_CONNECTION="Host=127.0.0.1;Port=5433;Database=insurance;Username=postgres"

install_packages() {
    local missing=()
    for package in curl mono-complete mono-fastcgi-server4 nginx-light postgresql-15 python3-pyftpdlib python3-aiosmtpd libjs-jquery; do
        dpkg -s "$package" > /dev/null 2>&1 || missing+=("$package")
    done
    if [ ${#missing[@]} -gt 0 ]; then
        apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq "${missing[@]}" > /dev/null
    fi
}

# The stand-ins' project references src/App.vbproj, so this builds the page too.
build() {
    dotnet build "$ROOT/stubs/Stubs.vbproj" -nologo -v q
}

start_stack() {
    stop_stack
    rm -rf "$RUN" && mkdir -p "$RUN/pg" "$RUN/nginx"
    chown postgres "$RUN/pg"
    runuser -u postgres -- "$PG_BIN/initdb" -D "$RUN/pg/data" -A trust -U postgres --no-sync > "$RUN/pg/initdb.log" || return 1
    runuser -u postgres -- "$PG_BIN/pg_ctl" -D "$RUN/pg/data" -l "$RUN/pg/server.log" -w \
        -o "-p 5433 -k $RUN/pg -c listen_addresses=127.0.0.1" start > /dev/null || return 1
    local psql=(psql -q -h 127.0.0.1 -p 5433 -U postgres -v ON_ERROR_STOP=1)
    "${psql[@]}" -c "CREATE DATABASE insurance" && "${psql[@]}" -d insurance -f "$ROOT/db/schema.sql" -f "$ROOT/db/seed.sql" || return 1

    # The FTP root holds a folder for each patient: the page's MKD makes only the last folder of a path.
    for patient in $("${psql[@]}" -d insurance -Atc "SELECT pt_no FROM patient"); do
        mkdir -p "$FTP_ROOT/PatientDocs/$patient"
    done
    mkdir -p "$SITE/Documents/Temp"
    (cd "$RUN" && exec /usr/bin/python3 -m pyftpdlib -i 127.0.0.1 -p 2121 -u docs -P docs-pass -d "$FTP_ROOT" -w > ftp.log 2>&1) &
    echo $! >> "$RUN/pids"
    /usr/bin/python3 -m aiosmtpd -n -l 127.0.0.1:2525 -c aiosmtpd.handlers.Mailbox "$RUN/mail" > "$RUN/mail.log" 2>&1 &
    echo $! >> "$RUN/pids"
    MONO_IOMAP=all fastcgi-mono-server4 /applications=/:"$SITE"/ /socket=tcp:127.0.0.1:9000 > "$RUN/fastcgi.log" 2>&1 &
    echo $! >> "$RUN/pids"
    sed -e "s|@RUN@|$RUN|g" -e "s|@SITE@|$SITE|g" "$ROOT/scripts/nginx.conf" > "$RUN/nginx/nginx.conf"
    nginx -c "$RUN/nginx/nginx.conf" &
    echo $! >> "$RUN/pids"

    for _ in $(seq 120); do
        curl -sf -o /dev/null "$SITE_URL/Login.aspx" && return 0
        sleep 1
    done
    echo "The site did not answer at $SITE_URL; see $RUN/fastcgi.log" >&2
    return 1
}

# Installs, builds and starts it all; what it started stops when the calling script exits.
start_all() {
    install_packages
    build
    trap stop_stack EXIT
    start_stack
}

stop_stack() {
    if [ -f "$RUN/pids" ]; then
        kill $(cat "$RUN/pids") 2> /dev/null || true
        rm -f "$RUN/pids"
    fi
    if [ -f "$RUN/pg/data/postmaster.pid" ]; then
        runuser -u postgres -- "$PG_BIN/pg_ctl" -D "$RUN/pg/data" -m fast stop > /dev/null || true
    fi
}
