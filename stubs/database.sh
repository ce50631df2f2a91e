#!/bin/bash
# Stand-in for the SQL Server that AppMain's connection names: starts PostgreSQL on this machine and creates,
# where missing, the login of src/App.config, the database StrataFrameSample and the table of src/Customers.sql.
set -e
cd "$(dirname "$0")/.."
service postgresql start
as_postgres() { su postgres -c "psql -qtAc \"$1\""; }
[ "$(as_postgres "SELECT 1 FROM pg_roles WHERE rolname = 'combosample'")" ] || as_postgres "CREATE ROLE combosample LOGIN PASSWORD 'combosample'"
[ "$(as_postgres "SELECT 1 FROM pg_database WHERE datname = 'StrataFrameSample'")" ] || as_postgres "CREATE DATABASE \\\"StrataFrameSample\\\" OWNER combosample"
PGPASSWORD=combosample PGOPTIONS="-c client_min_messages=warning" psql -q -h localhost -U combosample -d StrataFrameSample -f src/Customers.sql
