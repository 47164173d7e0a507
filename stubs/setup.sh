#!/usr/bin/env bash
# Stand-in for the program's installer: installs the Debian packages the program and its tests
# need, registers the install folders in Mono's registry (HKLM\SOFTWARE\Humanus\8.0\Aplicativo:
# DirSistema, DirTemp), builds the structure database HumBDIni77.mdb there (SQLite), (re)creates
# the customer database with its ODBC DSN and registers the connection
# (...\Humanus\8.0\Conexao). Run as root; running it again puts the databases back.
#   bash stubs/setup.sh          PostgreSQL customer (DSN HUMANUS, TipoBD 3)
#   bash stubs/setup.sh access   Access-type customer on an SQLite file (DSN HUMANUS_ACCESS, TipoBD 0)
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
top=$(dirname "$here")
dirsis=${HUMANUS_DIR:-/opt/humanus}

packages=(mono-complete xvfb xauth postgresql unixodbc odbc-postgresql libsqliteodbc sqlite3)
if ! dpkg -s "${packages[@]}" >/dev/null 2>&1; then
  apt-get update -q
  DEBIAN_FRONTEND=noninteractive apt-get install -y -q "${packages[@]}"
fi

# regkey PATH NAME=VALUE...: writes the values of HKLM\PATH as Mono keeps them.
regkey() {
  local dir="/etc/mono/registry/LocalMachine/$(echo "$1" | tr 'A-Z\\' 'a-z/')"; shift
  mkdir -p "$dir"
  { echo "<values>"
    for pair in "$@"; do echo "  <value name=\"${pair%%=*}\" type=\"string\">${pair#*=}</value>"; done
    echo "</values>"; } > "$dir/values.xml"
}

mkdir -p "$dirsis/help" "$dirsis/temp"
rm -f "$dirsis/HumBDIni77.mdb"
cat "$top/db/schema.sql" "$here/estrutura.sql" | sqlite3 "$dirsis/HumBDIni77.mdb"
regkey 'SOFTWARE\Humanus\8.0\Aplicativo' "DirSistema=$dirsis" "DirTemp=$dirsis/temp"

odbcinst -i -s -l -r >/dev/null <<ODBC
[HUMANUS]
Driver = PostgreSQL Unicode
Servername = localhost
Port = 5432
Database = humanus

[HUMANUS_ACCESS]
Driver = SQLite3
Database = $dirsis/cliente.db
ODBC

if [ "${1:-}" = access ]; then
  rm -f "$dirsis/cliente.db"
  cat "$top/db/schema.sql" "$here/stubs.sql" | sqlite3 "$dirsis/cliente.db"
  regkey 'SOFTWARE\Humanus\8.0\Conexao' "FonteDados=HUMANUS_ACCESS" "TipoBD=0" "UserID=" "UserPWD="
else
  service postgresql start >/dev/null
  until su postgres -c "pg_isready -q"; do sleep 1; done
  su postgres -c "PGOPTIONS='-c client_min_messages=warning' psql -q -v ON_ERROR_STOP=1" >/dev/null <<SQL
DROP DATABASE IF EXISTS humanus WITH (FORCE);
DROP ROLE IF EXISTS humanus;
CREATE ROLE humanus LOGIN PASSWORD 'humanus';
CREATE DATABASE humanus OWNER humanus;
SQL
  cat "$top/db/schema.sql" "$here/stubs.sql" | PGPASSWORD=humanus psql -h localhost -U humanus -d humanus -q -v ON_ERROR_STOP=1 >/dev/null
  regkey 'SOFTWARE\Humanus\8.0\Conexao' "FonteDados=HUMANUS" "TipoBD=3" "UserID=humanus" "UserPWD=humanus"
fi
echo "setup: DirSistema=$dirsis, customer ${1:-postgresql}"
