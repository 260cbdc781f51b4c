#!/usr/bin/env bash
# Starts what the program needs on this machine: PostgreSQL 15 with the program's database
# (role sigma/sigma, database sigmaest, loaded from 002_My/db when it is new), the SQL Server
# stand-in on 127.0.0.1,14330, the backup folder /tmp/sigmaest-backup and an SMTP server on 127.0.0.1:2525.
# Use: stubs/start-services.sh [--fresh]   (--fresh drops and reloads the database)
set -euo pipefail
root=$(cd "$(dirname "$0")/.." && pwd)
log=${TMPDIR:-/tmp}/sigmaest-services
mkdir -p "$log"

# Lock files left by a server of an earlier boot stop the start when another process has their PID now:
# each is kept only while its PID runs the server program.
for lock in /var/run/postgresql/.s.PGSQL.5432.lock /var/lib/postgresql/15/main/postmaster.pid; do
  if [ -f "$lock" ] && ! grep -qa bin/postgres /proc/"$(head -n1 "$lock")"/cmdline 2>/dev/null; then
    rm -f "$lock"
  fi
done
pg_ctlcluster 15 main start 2>/dev/null || true
for i in $(seq 30); do runuser -u postgres -- pg_isready -q && break; sleep 1; done
psql_admin() { runuser -u postgres -- psql -v ON_ERROR_STOP=1 -qAt "$@"; }
if [ "$(psql_admin -c "select 1 from pg_roles where rolname = 'sigma'")" != 1 ]; then
  psql_admin -c "create role sigma login password 'sigma'"
fi
# The backup procedure writes its files on the server into TKonfiguracja's katalog_archiwizacji.
psql_admin -c "grant pg_write_server_files to sigma"
install -d -o postgres -g postgres /tmp/sigmaest-backup
if [ "${1:-}" = "--fresh" ]; then
  psql_admin -c "drop database if exists sigmaest with (force)"
fi
if [ "$(psql_admin -c "select 1 from pg_database where datname = 'sigmaest'")" != 1 ]; then
  psql_admin -c "create database sigmaest owner sigma"
  for f in schema procedures seed; do
    PGPASSWORD=sigma psql -h 127.0.0.1 -U sigma -d sigmaest -v ON_ERROR_STOP=1 -q -f "$root/002_My/db/$f.sql"
  done
fi

if ! (exec 3<>/dev/tcp/127.0.0.1/14330) 2>/dev/null; then
  dotnet build "$root/stubs/SqlServer/SqlServer.vbproj" -c Release -o "$log/sqlserver" -nologo -v q >/dev/null
  nohup dotnet "$log/sqlserver/SqlServer.dll" 14330 >"$log/sqlserver.log" 2>&1 &
  for i in $(seq 30); do (exec 3<>/dev/tcp/127.0.0.1/14330) 2>/dev/null && break; sleep 1; done
fi

if ! (exec 3<>/dev/tcp/127.0.0.1/2525) 2>/dev/null; then
  nohup /usr/bin/python3 -u -m aiosmtpd -n -l 127.0.0.1:2525 >"$log/smtp.log" 2>&1 &
  for i in $(seq 30); do (exec 3<>/dev/tcp/127.0.0.1/2525) 2>/dev/null && break; sleep 1; done
fi
