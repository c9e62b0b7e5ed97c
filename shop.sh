#!/usr/bin/env bash
# One command for the whole system: ./shop.sh build | start | stop | test
set -euo pipefail
cd "$(dirname "$0")"
ROOT=$(pwd)
RUN=$ROOT/.run
WEB_PORT=${WEB_PORT:-8080}
FCGI_PORT=${FCGI_PORT:-9000}
DB_NAME=htmlshop
DB_USER=htmlshop
DB_PASS=htmlshop
export MONO_IOMAP=all

build() {
  dotnet build "$ROOT/HtmlShop.slnx" -nologo -v q "$@"
}

start_db() {
  mkdir -p "$RUN"
  if mariadb-admin --no-defaults -h 127.0.0.1 -u "$DB_USER" -p"$DB_PASS" ping >/dev/null 2>&1; then
    echo "MariaDB is already running on 127.0.0.1"
    return
  fi
  if [ ! -d "$RUN/mysql/mysql" ]; then
    mariadb-install-db --no-defaults --datadir="$RUN/mysql" --user=root --auth-root-authentication-method=socket >"$RUN/mysql-install.log" 2>&1
  fi
  mariadbd --no-defaults --datadir="$RUN/mysql" --user=root --bind-address=127.0.0.1 --port=3306 \
    --socket="$RUN/mysql.sock" --pid-file="$RUN/mysql.pid" --log-error="$RUN/mysql.log" \
    --character-set-server=utf8mb4 --collation-server=utf8mb4_general_ci &
  for _ in $(seq 60); do mariadb --no-defaults -S "$RUN/mysql.sock" -u root -e 'select 1' >/dev/null 2>&1 && break; sleep 0.5; done
  mariadb --no-defaults -S "$RUN/mysql.sock" -u root <<SQL
CREATE DATABASE IF NOT EXISTS $DB_NAME CHARACTER SET utf8mb4;
CREATE USER IF NOT EXISTS '$DB_USER'@'127.0.0.1' IDENTIFIED BY '$DB_PASS';
GRANT ALL ON $DB_NAME.* TO '$DB_USER'@'127.0.0.1';
SQL
}

start_web() {
  mkdir -p "$RUN/nginx"
  cat >"$RUN/nginx.conf" <<CONF
worker_processes 1;
pid $RUN/nginx.pid;
error_log $RUN/nginx-error.log;
events { worker_connections 64; }
http {
  access_log $RUN/nginx-access.log;
  client_body_temp_path $RUN/nginx/body;
  fastcgi_temp_path $RUN/nginx/fastcgi;
  proxy_temp_path $RUN/nginx/proxy;
  uwsgi_temp_path $RUN/nginx/uwsgi;
  scgi_temp_path $RUN/nginx/scgi;
  client_max_body_size 20m;
  server {
    listen 127.0.0.1:$WEB_PORT;
    location = / { return 302 /Index.aspx; }
    location ~* ^/(ewebeditor/|example/)?(App_Data|bin)/ { return 404; }
    location / {
      fastcgi_pass 127.0.0.1:$FCGI_PORT;
      include /etc/nginx/fastcgi_params;
      fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
      fastcgi_param PATH_INFO "";
    }
  }
}
CONF
  fastcgi-mono-server4 --applications="/:$ROOT/HtmlShop/src,/ewebeditor/:$ROOT/eWebEditorServer/src,/example/:$ROOT/eWebEditorControl/example" \
    --socket=tcp:127.0.0.1:$FCGI_PORT >"$RUN/fastcgi.log" 2>&1 &
  echo $! >"$RUN/fastcgi.pid"
  nginx -c "$RUN/nginx.conf" -p "$RUN"
  for _ in $(seq 120); do [ "$(curl -s -o /dev/null -w "%{http_code}" "http://127.0.0.1:$WEB_PORT/example/Default.aspx")" = 502 ] || break; sleep 1; done
  echo "site: http://127.0.0.1:$WEB_PORT/"
}

stop() {
  [ -f "$RUN/nginx.pid" ] && nginx -c "$RUN/nginx.conf" -p "$RUN" -s stop 2>/dev/null || true
  [ -f "$RUN/fastcgi.pid" ] && kill "$(cat "$RUN/fastcgi.pid")" 2>/dev/null || true
  [ -f "$RUN/mysql.pid" ] && kill "$(cat "$RUN/mysql.pid")" 2>/dev/null || true
  rm -f "$RUN/fastcgi.pid"
  sleep 2
}

runtests() {
  local runner
  runner=$(ls -d "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net452/xunit.console.exe)
  mono "$runner" "$ROOT/tests/bin/HtmlShop.Tests.dll" -parallel none
}

case "${1:-}" in
  build) shift; build "$@" ;;
  start) start_db; start_web ;;
  stop) stop ;;
  test)
    build
    stop
    start_db; start_web
    trap stop EXIT
    SHOP_URL="http://127.0.0.1:$WEB_PORT" runtests ;;
  *) echo "usage: $0 build|start|stop|test"; exit 2 ;;
esac
