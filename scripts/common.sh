# Shared by start.sh and test.sh: PostgreSQL, the database, the build and the web host (nginx + fastcgi-mono-server4).
set -euo pipefail
ROOT=$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)
RUN="$ROOT/run"   # generated configs, pid files and logs; not committed
mkdir -p "$RUN"
export LANG=C.UTF-8

# Starts the PostgreSQL 15 cluster when it is down; prints "started" when this call started it.
start_postgres() {
    if pg_lsclusters -h 15 main | grep -q down; then
        pg_ctlcluster 15 main start
        echo started
    fi
}

admin_psql() { runuser -u postgres -- psql -v ON_ERROR_STOP=1 -q "$@"; }

# Creates the role and, when it does not exist, the database NAME with the schema and the sample data.
create_database() {
    local name=$1
    if [ -z "$(admin_psql -tAc "SELECT 1 FROM pg_roles WHERE rolname = 'chartissue'")" ]; then
        admin_psql -c "CREATE ROLE chartissue LOGIN PASSWORD 'chartissue'"
    fi
    if [ -z "$(admin_psql -tAc "SELECT 1 FROM pg_database WHERE datname = '$name'")" ]; then
        admin_psql -c "CREATE DATABASE $name OWNER chartissue"
        for f in schema.sql sample-data.sql; do
            PGPASSWORD=chartissue psql -v ON_ERROR_STOP=1 -q -h 127.0.0.1 -U chartissue -d "$name" -f "$ROOT/db/$f"
        done
    fi
}

build() {
    dotnet build "$ROOT/src/App.vbproj" -nologo -v q
}

# start_site PORT FCGIPORT WEBROOT: fastcgi-mono-server4 and nginx on 127.0.0.1, their ids in run/*.pid.
start_site() {
    local port=$1 fcgiport=$2 webroot=$3
    sed -e "s|@RUN@|$RUN|g" -e "s|@PORT@|$port|g" -e "s|@FCGIPORT@|$fcgiport|g" -e "s|@WEBROOT@|$webroot|g" \
        "$ROOT/conf/nginx.conf.in" > "$RUN/nginx-$port.conf"
    fastcgi-mono-server4 /applications=/:"$webroot" /socket=tcp:127.0.0.1:"$fcgiport" \
        > "$RUN/fastcgi-$port.log" 2>&1 &
    echo $! > "$RUN/fastcgi-$port.pid"
    nginx -c "$RUN/nginx-$port.conf" > "$RUN/nginx-$port.log" 2>&1 &
    echo $! > "$RUN/nginx-main-$port.pid"
    for _ in $(seq 1 60); do
        if curl -s -o /dev/null -w '%{http_code}' "http://127.0.0.1:$port/Login.aspx" | grep -q 200; then
            return 0
        fi
        sleep 1
    done
    echo "the site on port $port did not answer; see $RUN/fastcgi-$port.log" >&2
    return 1
}

# stop_site PORT: stops the two processes start_site started, by their ids.
stop_site() {
    local port=$1 f
    for f in "$RUN/nginx-main-$port.pid" "$RUN/fastcgi-$port.pid"; do
        if [ -f "$f" ]; then
            kill "$(cat "$f")" 2>/dev/null || true
            rm -f "$f"
        fi
    done
}
