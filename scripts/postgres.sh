#!/bin/bash
# Makes sure the local PostgreSQL server runs and has the program's role (UnisoftSetup.ini's
# UserID/Password). With a database name, also makes sure that database exists and applies
# the schema file to it (it only adds what is missing).
set -e
cd "$(dirname "$0")/.."
pg_lsclusters -h | grep -q online || pg_ctlcluster "$(pg_lsclusters -h | awk 'NR==1{print $1}')" main start
psql_su() { su postgres -c "psql -v ON_ERROR_STOP=1 -qtA $*"; }
[ "$(psql_su "-c \"SELECT 1 FROM pg_roles WHERE rolname='unischedule'\"")" = 1 ] ||
    psql_su "-c \"CREATE ROLE unischedule LOGIN CREATEDB PASSWORD 'unischedule'\""
if [ -n "$1" ]; then
    [ "$(psql_su "-c \"SELECT 1 FROM pg_database WHERE datname='$1'\"")" = 1 ] ||
        psql_su "-c \"CREATE DATABASE $1 OWNER unischedule\""
    PGPASSWORD=unischedule psql -v ON_ERROR_STOP=1 -q -h localhost -U unischedule -d "$1" -f src/GarviLin/Database/UniSchedule.sql
fi
