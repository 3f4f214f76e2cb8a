#!/usr/bin/env bash
# Stand-ins for the servers that RensaTra uses in production, which can't be had here:
# - SQL Server: PostgreSQL, reached through ODBC like SQL Server's own driver, with sqlserver.sql
#   adding what the given SQL takes from SQL Server's dialect;
# - the mail server: Debian's aiosmtpd on 127.0.0.1:2525, keeping each message it gets in the
#   Maildir $RENSATRA_CORREO (default /tmp/rensatra-correo).
# Installs what is missing, starts both, makes the login and the databases of ../src/App.config
# (and empresa2, the second company) and loads them anew with the schema and the sample data.
set -e
cd "$(dirname "$0")"
correo=${RENSATRA_CORREO:-/tmp/rensatra-correo}
need=""
command -v pg_ctlcluster >/dev/null || need="$need postgresql"
odbcinst -q -d 2>/dev/null | grep -q "PostgreSQL Unicode" || need="$need unixodbc odbc-postgresql"
/usr/bin/python3 -c "import aiosmtpd" 2>/dev/null || need="$need python3-aiosmtpd"
if [ -n "$need" ]; then
  apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $need >/dev/null
fi
pg_ctlcluster 15 main start >/dev/null 2>&1 || pg_ctlcluster 15 main status >/dev/null
su postgres -c "psql -qtAc \"SELECT 1 FROM pg_roles WHERE rolname = 'rensatra'\"" | grep -q 1 ||
  su postgres -c "psql -qc \"CREATE ROLE rensatra LOGIN PASSWORD 'rensatra'\""
for db in rensatra empresa1 empresa2; do
  su postgres -c "dropdb --if-exists --force $db && createdb -O rensatra -E UTF8 -T template0 $db"
  PGPASSWORD=rensatra psql -q -v ON_ERROR_STOP=1 -h 127.0.0.1 -U rensatra -d $db \
    -f sqlserver.sql -f ../src/Esquema.sql -f datos.sql
done
if ! (exec 3<>/dev/tcp/127.0.0.1/2525) 2>/dev/null; then
  rm -rf "$correo"
  nohup /usr/bin/python3 -m aiosmtpd -n -l 127.0.0.1:2525 -c aiosmtpd.handlers.Mailbox "$correo" >/dev/null 2>&1 &
  for i in $(seq 50); do (exec 3<>/dev/tcp/127.0.0.1/2525) 2>/dev/null && break; sleep 0.2; done
fi
