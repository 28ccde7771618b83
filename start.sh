#!/usr/bin/env bash
# Installs what the site needs from Debian's packages, builds it, starts PostgreSQL on 127.0.0.1
# with the schema and the sample data, fastcgi-mono-server4 and nginx, and prints the sign-in URL
# that leads to the page. "./start.sh test" then runs the tests against the started site.
set -euo pipefail
cd "$(dirname "$0")"

packages="mono-runtime mono-devel mono-fastcgi-server4 nginx-light libjs-jquery libjs-jquery-ui postgresql"
if ! dpkg -s $packages > /dev/null 2>&1; then
    apt-get update -q
    DEBIAN_FRONTEND=noninteractive apt-get install -y -q $packages
fi

# PostgreSQL: the machine's cluster, started unless it answers, and a fresh "ward" database with
# the schema and the sample data. A machine stopped without a shutdown leaves its pid file behind,
# which can name a live process and so pass for a running server: it goes when nothing answers.
read -r pg_version pg_cluster _ _ _ pg_data _ < <(pg_lsclusters -h)
if [ "$(pg_isready -h 127.0.0.1 > /dev/null; echo $?)" = 2 ]; then
    rm -f "$pg_data/postmaster.pid"
    pg_ctlcluster "$pg_version" "$pg_cluster" start
fi
runuser -u postgres -- psql -q -v ON_ERROR_STOP=1 <<'SQL'
DROP DATABASE IF EXISTS ward WITH (FORCE);
DROP ROLE IF EXISTS ward;
CREATE ROLE ward LOGIN PASSWORD 'ward';
CREATE DATABASE ward OWNER ward;
SQL
PGPASSWORD=ward psql -h 127.0.0.1 -U ward -d ward -q -v ON_ERROR_STOP=1 -f db/schema.sql -f stubs/sample-data.sql

dotnet build src/App.vbproj -nologo -v:q
dotnet build stubs/Stubs.vbproj -nologo -v:q
mkdir -p src/App_Data .run

# The site: fastcgi-mono-server4 behind nginx, both restarted if an earlier start left them.
[ -f .run/nginx.pid ] && nginx -p "$PWD/" -c host/nginx.conf -s quit 2> /dev/null || true
[ -f .run/fastcgi.pid ] && kill "$(cat .run/fastcgi.pid)" 2> /dev/null || true
sleep 1
nohup fastcgi-mono-server4 /applications=/:"$PWD/src" /socket=tcp:127.0.0.1:9000 > .run/fastcgi.log 2>&1 &
echo $! > .run/fastcgi.pid
nginx -p "$PWD/" -c host/nginx.conf

site=http://127.0.0.1:8080
page="/NS/DischargeRequest.aspx?Pt_No=P001&IpNo=IP001&DoCode=D001"
for _ in $(seq 60); do
    curl -sf -o /dev/null "$site$page" && break
    sleep 2
done
curl -sf -o /dev/null "$site$page"
echo "Sign in and open the page: $site/SignIn.axd?UserCode=N001&ReturnUrl=$(python3 -c 'import sys, urllib.parse; print(urllib.parse.quote(sys.argv[1], safe=""))' "$page")"

if [ "${1:-}" = test ]; then
    dotnet test tests/Tests.vbproj -nologo
fi
