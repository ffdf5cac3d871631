#!/usr/bin/env bash
# ./run.sh start : install what is missing, start PostgreSQL with the schema and the sample, build, serve the page.
# ./run.sh test  : the same set-up, then the tests (they load the sample themselves); the host stops afterwards.
set -euo pipefail
cd "$(dirname "$0")"
ROOT=$PWD RUN=$PWD/.run PORT=8080 FCGI=9000 PGPORT=5433 PGDATA=/tmp/dietpendinglist-pg

install() {
    local need="" p
    for p in mono-complete mono-fastcgi-server4 nginx-light postgresql binutils-mingw-w64-x86-64 libjs-jquery; do
        dpkg -s "$p" >/dev/null 2>&1 || need="$need $p"
    done
    if [ -n "$need" ]; then
        apt-get update -q && DEBIAN_FRONTEND=noninteractive apt-get install -y -q $need
    fi
}

# Runs a SQL file as the page's database user.
psql_file() {
    PGPASSWORD=cas psql -h 127.0.0.1 -p $PGPORT -U cas -d cas -q -v ON_ERROR_STOP=1 -f "$1"
}

as_postgres() {
    su postgres -c "$*"
}

# A PostgreSQL cluster of the project's own on 127.0.0.1, made afresh on each run: no state that the machine's
# own cluster was left in (a stale pid or socket lock file, an edited postgresql.conf) stands in its way.
database() {
    local bin
    bin=$(ls -d /usr/lib/postgresql/*/bin | sort -V | tail -1)
    [ -f "$PGDATA/postmaster.pid" ] && as_postgres "$bin/pg_ctl -D $PGDATA -m fast -t 10 stop" || true
    rm -rf "$PGDATA"
    install -d -o postgres -m 700 "$PGDATA"
    as_postgres "$bin/initdb -D $PGDATA -U postgres -A trust --auth-host=scram-sha-256" >/dev/null
    as_postgres "$bin/pg_ctl -D $PGDATA -l $PGDATA/log -w -o '-c listen_addresses=127.0.0.1 -p $PGPORT -k $PGDATA' start"
    as_postgres "psql -h $PGDATA -p $PGPORT -qc \"CREATE ROLE cas LOGIN PASSWORD 'cas'\""
    as_postgres "createdb -h $PGDATA -p $PGPORT -O cas cas"
    psql_file src/App_Data/schema.sql
}

stop_host() {
    [ -f "$RUN/nginx.pid" ] && kill "$(cat "$RUN/nginx.pid")" 2>/dev/null || true
    [ -f "$RUN/fastcgi.pid" ] && kill "$(cat "$RUN/fastcgi.pid")" 2>/dev/null || true
    rm -f "$RUN/nginx.pid" "$RUN/fastcgi.pid"
}

# Debian's mono-fastcgi-server4 behind nginx, both on 127.0.0.1; nginx serves Debian's jQuery under /javascript/.
host() {
    stop_host
    mkdir -p "$RUN"
    cat > "$RUN/nginx.conf" <<CONF
pid $RUN/nginx.pid;
error_log $RUN/nginx.log;
events {}
http {
    include /etc/nginx/mime.types;
    access_log off;
    server {
        listen 127.0.0.1:$PORT;
        root $ROOT/src;
        location /javascript/ { alias /usr/share/javascript/; }
        location / {
            fastcgi_pass 127.0.0.1:$FCGI;
            include /etc/nginx/fastcgi_params;
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_param PATH_INFO "";
        }
    }
}
CONF
    fastcgi-mono-server4 /applications=/:"$ROOT/src/" /socket=tcp:127.0.0.1:$FCGI > "$RUN/fastcgi.log" 2>&1 &
    echo $! > "$RUN/fastcgi.pid"
    nginx -c "$RUN/nginx.conf"
    local i
    for i in $(seq 60); do
        curl -sf -o /dev/null "http://127.0.0.1:$PORT/NS/DietPendingList.aspx?Pt_No=P002&IpNo=IP002" && return 0
        sleep 1
    done
    echo "the host did not answer; see $RUN/fastcgi.log" >&2
    return 1
}

install
database
dotnet build src/App.vbproj
case "${1:-}" in
start)
    psql_file src/App_Data/sample.sql
    host
    base="http://127.0.0.1:$PORT"
    echo "Serving on $base (Ctrl+C stops it):"
    echo "  12 pending diets:  $base/NS/DietPendingList.aspx?Pt_No=P001&IpNo=IP001"
    echo "  none pending:      $base/NS/DietPendingList.aspx?Pt_No=P002&IpNo=IP002"
    echo "  sign in first (stand-in), then the list:"
    echo "                     $base/SignIn.ashx?UserCode=N01&ReturnUrl=/NS/DietPendingList.aspx%3FPt_No%3DP001%26IpNo%3DIP001"
    trap stop_host EXIT
    wait "$(cat "$RUN/fastcgi.pid")"
    ;;
test)
    trap stop_host EXIT
    host
    dotnet test tests/Tests.vbproj
    ;;
*)
    echo "usage: ./run.sh start|test" >&2
    exit 2
    ;;
esac
