#!/usr/bin/env bash
# ./run.sh start : installs what is missing (Mono, fastcgi-mono-server4, nginx, MariaDB), starts MariaDB,
#                  creates DB__TPPos and its user, loads db/schema.sql, builds, and serves src/ through
#                  nginx and fastcgi-mono-server4 on 127.0.0.1:$PORT (default 8080).
# ./run.sh test  : the same, then runs tests/ against the running site.
set -euo pipefail
cd "$(dirname "$0")"
ROOT=$PWD PORT=${PORT:-8080} FCGI_PORT=${FCGI_PORT:-9000} RUN=/tmp/mcronoweb
SUDO=; [ "$(id -u)" = 0 ] || SUDO=sudo

pkgs=
command -v mcs >/dev/null || pkgs+=" mono-devel"
command -v fastcgi-mono-server4 >/dev/null || pkgs+=" mono-fastcgi-server4"
command -v nginx >/dev/null || [ -x /usr/sbin/nginx ] || pkgs+=" nginx-light"
command -v mariadbd >/dev/null || [ -x /usr/sbin/mariadbd ] || pkgs+=" mariadb-server"
if [ -n "$pkgs" ]; then
  $SUDO apt-get update -q
  $SUDO env DEBIAN_FRONTEND=noninteractive apt-get install -yq --no-install-recommends $pkgs
fi

if ! $SUDO mysqladmin ping >/dev/null 2>&1; then
  $SUDO service mariadb start >/dev/null 2>&1 || ($SUDO setsid mysqld_safe >/dev/null 2>&1 &)
  for _ in $(seq 60); do $SUDO mysqladmin ping >/dev/null 2>&1 && break; sleep 1; done
fi
# The password whose encoded form Web.config holds (DBUserPwd).
$SUDO mysql -e "CREATE DATABASE IF NOT EXISTS DB__TPPos; CREATE USER IF NOT EXISTS 'sa'@'%' IDENTIFIED BY 'Crono.Pos26'; GRANT ALL ON DB__TPPos.* TO 'sa'@'%';"
$SUDO mysql DB__TPPos < db/schema.sql

dotnet build tests -nologo -v q

mkdir -p $RUN
[ -f $RUN/nginx.pid ] && $SUDO kill "$(cat $RUN/nginx.pid)" 2>/dev/null || true
FCGI="fastcgi-mono-server4.*tcp:127.0.0.1:$FCGI_PORT"
pkill -f "$FCGI" || true
while pgrep -f "$FCGI" >/dev/null; do sleep 1; done
cat > $RUN/nginx.conf <<CONF
pid $RUN/nginx.pid;
error_log $RUN/nginx.log;
events {}
http {
  access_log off;
  server {
    listen 127.0.0.1:$PORT;
    root $ROOT/src;
    location / {
      fastcgi_pass 127.0.0.1:$FCGI_PORT;
      include /etc/nginx/fastcgi_params;
      fastcgi_param PATH_INFO "";
      fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
    }
  }
}
CONF
setsid fastcgi-mono-server4 --applications=/:$ROOT/src --socket=tcp:127.0.0.1:$FCGI_PORT >$RUN/fastcgi.log 2>&1 < /dev/null &
$SUDO nginx -c $RUN/nginx.conf
for _ in $(seq 120); do curl -fso /dev/null "http://127.0.0.1:$PORT/Login.aspx" && break; sleep 1; done
echo "MCronoWEB: http://127.0.0.1:$PORT/Login.aspx"

if [ "${1:-start}" = test ]; then
  SITE_URL="http://127.0.0.1:$PORT" dotnet test tests --no-build -nologo
fi
