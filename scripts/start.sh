#!/usr/bin/env bash
# The start command: installs what is missing, builds, starts MariaDB with the sample data (stubs/) and
# serves the page at http://127.0.0.1:8080/ until Ctrl+C.
source "$(dirname "$0")/site.sh"
install_missing
build
stop_all
trap stop_all EXIT
start_database
sql pharmacystore < "$ROOT/stubs/sample-data.sql"
start_site 8080
echo "Open http://127.0.0.1:8080/PharmacyStore/PharmacyStoreStockVerification.aspx"
echo "The stand-in sign-in page asks for user, hospital (H01) and store (S01 or S02); it checks no password."
echo "Ctrl+C stops the site and the database."
while true; do sleep 3600; done
