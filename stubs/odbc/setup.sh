#!/usr/bin/env bash
# ODBC data sources for the jobs that read customer data (report parameters imported from a data source, mass
# distribution): unixODBC's driver entry for FreeTDS (Debian's tdsodbc) and a system DSN through it to the SQL Server
# stand-in (stubs/sqlserver) on 127.0.0.1, in unixODBC's files: those of $ODBCSYSINI (.ci/env.sh sets it to the
# checkout's .run/odbc), else /etc (as root). Running it again replaces the entries.
#   bash stubs/odbc/setup.sh [DSN [PORT [DATABASE]]]     (default: ReportData, $TEST_SQL_PORT or 14330, OdbcData)
set -euo pipefail
DSN=${1:-ReportData}
PORT=${2:-${TEST_SQL_PORT:-14330}}
DATABASE=${3:-OdbcData}
DRIVER=$(dpkg -L tdsodbc | grep -m1 '/libtdsodbc\.so$')
touch "${ODBCSYSINI:-/etc}/odbcinst.ini" "${ODBCSYSINI:-/etc}/odbc.ini"
tmp=$(mktemp)
printf '[FreeTDS]\nDescription = FreeTDS ODBC driver (TDS: SQL Server)\nDriver = %s\n' "$DRIVER" >"$tmp"
odbcinst -i -d -r -f "$tmp" >/dev/null
printf '[%s]\nDescription = Report data (SQL Server stand-in, port %s)\nDriver = FreeTDS\nServer = 127.0.0.1\nPort = %s\nTDS_Version = 7.4\nDatabase = %s\n' \
  "$DSN" "$PORT" "$PORT" "$DATABASE" >"$tmp"
odbcinst -i -s -l -r -f "$tmp" >/dev/null
rm -f "$tmp"
