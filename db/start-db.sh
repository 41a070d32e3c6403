#!/bin/bash
# Starts the project's own PostgreSQL 15 on 127.0.0.1:55432 (data in /tmp/birthentry-pg/data,
# socket in /tmp/birthentry-pg) and creates the database birthentry from db/schema.sql when it
# is new. A second call while it runs does nothing. "db/start-db.sh reset" drops and recreates
# the database. Run as root (installs PostgreSQL with apt-get if it is missing).
set -e
PGBIN=/usr/lib/postgresql/15/bin
BASE=/tmp/birthentry-pg
PORT=55432
SCHEMA="$(cd "$(dirname "$0")" && pwd)/schema.sql"

if [ ! -x $PGBIN/initdb ]; then
    apt-get update
    DEBIAN_FRONTEND=noninteractive apt-get install -y postgresql-15
fi
pg() { runuser -u postgres -- "$@"; }

mkdir -p $BASE
chown postgres:postgres $BASE
if [ ! -f $BASE/data/PG_VERSION ]; then
    pg $PGBIN/initdb -D $BASE/data -U postgres --auth=trust -E UTF8 >/dev/null
fi
if ! pg $PGBIN/pg_ctl -D $BASE/data status >/dev/null 2>&1; then
    pg $PGBIN/pg_ctl -D $BASE/data -l $BASE/server.log -w \
        -o "-c listen_addresses=127.0.0.1 -p $PORT -k $BASE" start >/dev/null
fi

psql() { pg $PGBIN/psql -h $BASE -p $PORT -U postgres -v ON_ERROR_STOP=1 -q "$@"; }
if [ "$1" = reset ]; then
    psql -d postgres -c "DROP DATABASE IF EXISTS birthentry WITH (FORCE)"
fi
if [ -z "$(psql -d postgres -tAc "SELECT 1 FROM pg_database WHERE datname = 'birthentry'")" ]; then
    psql -d postgres -c "CREATE DATABASE birthentry"
    psql -d birthentry < "$SCHEMA"
    echo "database birthentry created on 127.0.0.1:$PORT"
fi
