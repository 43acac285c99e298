#!/bin/bash
# Makes the local PostgreSQL ready for the lookups: server up, login postgres/postgres, database enadb2000.
set -e
cd "$(dirname "$0")"
command -v pg_ctlcluster >/dev/null || { apt-get update && apt-get install -y postgresql; }
service postgresql start
psql() { su postgres -c "psql -qtA $*"; }
psql "-c \"alter user postgres password 'postgres'\""
if [ -z "$(psql "-c \"select 1 from pg_database where datname = 'enadb2000'\"")" ]; then
  psql "-c 'create database enadb2000'"
  psql -d enadb2000 -v ON_ERROR_STOP=1 < schema.sql
fi
