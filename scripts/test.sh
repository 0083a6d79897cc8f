#!/usr/bin/env bash
# The test command: installs what is missing, builds, starts MariaDB (empty, with the schema) and the site
# on 127.0.0.1, runs all tests, and stops what it started.
source "$(dirname "$0")/site.sh"
TEST_PORT=8081
install_missing
build
stop_all
trap stop_all EXIT
start_database
start_site $TEST_PORT
SITE_URL="http://127.0.0.1:$TEST_PORT" SITE_LOG_FOLDER="$SITE/App_Data/Logs" \
    dotnet test "$ROOT/tests/Tests.vbproj" -nologo --logger "console;verbosity=normal"
