#!/usr/bin/env bash
# Builds the site and its tests and prepares the database (PostgreSQL on 127.0.0.1), then:
#   scripts/site.sh start   serves src/ with fastcgi-mono-server4 behind nginx on 127.0.0.1:8080
#   scripts/site.sh stop    stops what start started
#   scripts/site.sh test    starts the site, runs the tests, and stops the site
# Run as root on Debian with the packages that README.md names.
set -euo pipefail
root=$(cd "$(dirname "$0")/.." && pwd)
run=$root/.run
sample="http://127.0.0.1:8080/EMR/EmpanelledDailyNotes.aspx?PT_No=SAMPLE1&DoCode=D1&extslno=E1&VisitNo=V1&AdmitDate=01/12/2026%2010:00%20AM"

build() {
  dotnet build "$root/tests/Tests.vbproj" -nologo -v quiet
}

prepare_database() {
  service postgresql start >/dev/null
  local sql="runuser -u postgres -- psql -qtAc"
  [ "$($sql "SELECT 1 FROM pg_roles WHERE rolname = 'emr'")" = 1 ] || $sql "CREATE ROLE emr LOGIN PASSWORD 'emr'"
  [ "$($sql "SELECT 1 FROM pg_database WHERE datname = 'emr'")" = 1 ] || $sql "CREATE DATABASE emr OWNER emr"
  PGPASSWORD=emr PGOPTIONS="-c client_min_messages=warning" psql -h 127.0.0.1 -U emr -d emr -q -v ON_ERROR_STOP=1 -f "$root/src/App_Data/Schema.sql"
}

start_site() {
  mkdir -p "$run/temp"
  cat > "$run/nginx.conf" <<CONF
pid $run/nginx.pid;
error_log $run/nginx-error.log;
events {}
http {
  access_log off;
  client_body_temp_path $run/temp;
  fastcgi_temp_path $run/temp;
  server {
    listen 127.0.0.1:8080;
    root $root/src;
    location / {
      fastcgi_pass 127.0.0.1:9000;
      include /etc/nginx/fastcgi_params;
      fastcgi_param PATH_INFO "";
      fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
    }
  }
}
CONF
  setsid fastcgi-mono-server4 /applications=/:"$root/src/" /socket=tcp:127.0.0.1:9000 > "$run/fastcgi.log" 2>&1 &
  echo $! > "$run/fastcgi.pid"
  nginx -e "$run/nginx-error.log" -c "$run/nginx.conf"
  for _ in $(seq 60); do
    curl -sf -o /dev/null "$sample" && return
    sleep 1
  done
  echo "the site did not answer; see $run/fastcgi.log" >&2
  return 1
}

stop_site() {
  [ -f "$run/nginx.pid" ] && nginx -e "$run/nginx-error.log" -c "$run/nginx.conf" -s stop
  [ -f "$run/fastcgi.pid" ] && kill "$(cat "$run/fastcgi.pid")" 2>/dev/null
  rm -f "$run/fastcgi.pid"
}

case "${1:-}" in
  start)
    build
    prepare_database
    start_site
    echo "A sample patient's progress notes: $sample"
    ;;
  stop)
    stop_site
    ;;
  test)
    build
    prepare_database
    trap stop_site EXIT
    start_site
    dotnet test "$root/tests/Tests.vbproj" --no-build -nologo
    ;;
  *)
    echo "usage: $0 start | stop | test" >&2
    exit 2
    ;;
esac
