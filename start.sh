#!/usr/bin/env bash
# Installs what the site needs, builds it, creates the database with the seed data and starts the
# site on http://localhost:8080/ (nginx in front of Mono's FastCGI server).
set -euo pipefail
cd "$(dirname "$0")"
root=$PWD
packages="curl mono-fastcgi-server4 libmono-system-web-extensions4.0-cil libmono-system-data-datasetextensions4.0-cil
  libmono-system-data4.0-cil libmono-system-configuration4.0-cil nginx-light postgresql
  libjs-jquery libjs-jquery-ui libjs-jquery-ui-theme-base ${EXTRA_PACKAGES:-}"
if ! dpkg -s $packages >/dev/null 2>&1; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq --no-install-recommends $packages >/dev/null
fi

mkdir -p src/Scripts/lib
cp -L /usr/share/javascript/jquery/jquery.min.js /usr/share/javascript/jquery-ui/jquery-ui.min.js src/Scripts/lib/
cp -rL /usr/share/javascript/jquery-ui-themes/base/. src/Scripts/lib/theme
dotnet build src/App.vbproj -nologo -v q
dotnet build stubs/Stubs.vbproj -nologo -v q

pg_ctlcluster 15 main start >/dev/null 2>&1 || true
until pg_isready -q -h localhost; do sleep 1; done
su postgres -c "psql -q -v ON_ERROR_STOP=1" <<'SQL'
DROP DATABASE IF EXISTS doctorleave WITH (FORCE);
DROP ROLE IF EXISTS doctorleave;
CREATE ROLE doctorleave LOGIN PASSWORD 'doctorleave';
CREATE DATABASE doctorleave OWNER doctorleave;
SQL
cat db/schema.sql stubs/seed.sql | PGPASSWORD=doctorleave psql -q -v ON_ERROR_STOP=1 -h localhost -U doctorleave doctorleave

pkill -f fastcgi-mono-server4 || true
[ -f /tmp/doctorleave-nginx.pid ] && kill "$(cat /tmp/doctorleave-nginx.pid)" 2>/dev/null || true
sleep 1
nohup fastcgi-mono-server4 /applications=/:"$root/src" /socket=tcp:127.0.0.1:9088 >/tmp/doctorleave-mono.log 2>&1 &
nginx -p "$root/" -c nginx/nginx.conf -e /tmp/doctorleave-nginx-error.log
for i in $(seq 120); do curl -sf -o /dev/null http://localhost:8080/Login.aspx && break; sleep 1; done
echo "Doctor Leave: http://localhost:8080/OP/DoctorLeave.aspx (sign in with any user code and hospital code H01)"
