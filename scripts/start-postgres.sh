#!/usr/bin/env bash
# Starts the local PostgreSQL 15 that stands for the Northwind database server, makes the role and
# database that the NorthwindData setting names, and applies the server part's schema.
set -e
cd "$(dirname "$0")/.."
pg_ctlcluster 15 main status >/dev/null || pg_ctlcluster 15 main start
as_postgres() { runuser -u postgres -- psql -v ON_ERROR_STOP=1 -tAc "$1"; }
[ "$(as_postgres "SELECT 1 FROM pg_roles WHERE rolname = 'northwind'")" = 1 ] ||
  as_postgres "CREATE ROLE northwind LOGIN PASSWORD 'northwind'"
[ "$(as_postgres "SELECT 1 FROM pg_database WHERE datname = 'northwind'")" = 1 ] ||
  as_postgres "CREATE DATABASE northwind OWNER northwind"
PGPASSWORD=northwind PGOPTIONS="-c client_min_messages=warning" psql -q -v ON_ERROR_STOP=1 -h localhost -U northwind -d northwind \
  -f Server/Schema.sql
