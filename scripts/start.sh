#!/usr/bin/env bash
# Starts everything: PostgreSQL, the database "chartissue" (schema and sample data when new), the build,
# fastcgi-mono-server4 and nginx on 127.0.0.1:8080. "bash scripts/start.sh stop" stops the site again.
source "$(dirname "$0")/common.sh"
if [ "${1:-}" = stop ]; then
    stop_site 8080
    exit 0
fi
start_postgres > /dev/null
create_database chartissue
build
stop_site 8080
start_site 8080 9000 "$ROOT/web"
echo "Chart Issue: http://127.0.0.1:8080/MRD/ChartIssue.aspx (sign in through the stand-in first)"
