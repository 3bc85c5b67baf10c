#!/usr/bin/env bash
# Builds and runs the tests: starts PostgreSQL when it is down, makes a fresh database "chartissue_test"
# (schema and sample data), serves a copy of the site against it on 127.0.0.1:8081, runs the xunit tests
# (under Mono), then stops what it started. The run folder, and the copy in it, are readable by their owner
# only, as a private checkout is.
source "$(dirname "$0")/common.sh"
pg=$(start_postgres)
admin_psql -c "DROP DATABASE IF EXISTS chartissue_test"
create_database chartissue_test
build
rm -rf "$RUN/test-site"
cp -r "$ROOT/web" "$RUN/test-site"
chmod 700 "$RUN"
sed -i 's/Database=chartissue;/Database=chartissue_test;/' "$RUN/test-site/Web.config"
stop_site 8081
start_site 8081 9001 "$RUN/test-site"
status=0
CHARTISSUE_URL=http://127.0.0.1:8081 dotnet test "$ROOT/tests/App.Tests.vbproj" -nologo 2>&1 | tee "$RUN/test.log" || status=$?
stop_site 8081
if [ "$pg" = started ]; then
    pg_ctlcluster 15 main stop
fi
# The closing line in the plain form: "N passed, N failed".
passed=$(grep -oP 'Passed:\s+\K[0-9]+' "$RUN/test.log" | tail -1)
failed=$(grep -oP 'Failed:\s+\K[0-9]+' "$RUN/test.log" | tail -1)
echo "${passed:-0} passed, ${failed:-0} failed"
exit $status
