#!/usr/bin/env bash
# Builds the site and its tests and prepares the database (PostgreSQL on 127.0.0.1), then:
#   scripts/site.sh test   runs the tests
# Run as root on Debian with the packages that README.md names.
set -euo pipefail
root=$(cd "$(dirname "$0")/.." && pwd)

build() {
  dotnet build "$root/tests/Tests.vbproj" -nologo -v quiet
}

prepare_database() {
  service postgresql start >/dev/null
  local sql="runuser -u postgres -- psql -qtAc"
  [ "$($sql "SELECT 1 FROM pg_roles WHERE rolname = 'emr'")" = 1 ] || $sql "CREATE ROLE emr LOGIN PASSWORD 'emr'"
  [ "$($sql "SELECT 1 FROM pg_database WHERE datname = 'emr'")" = 1 ] || $sql "CREATE DATABASE emr OWNER emr"
  PGPASSWORD=emr psql -h 127.0.0.1 -U emr -d emr -q -v ON_ERROR_STOP=1 -f "$root/src/App_Data/Schema.sql"
}

case "${1:-}" in
  test)
    build
    prepare_database
    dotnet test "$root/tests/Tests.vbproj" --no-build -nologo
    ;;
  *)
    echo "usage: $0 test" >&2
    exit 2
    ;;
esac
