#!/bin/sh
# Starts or stops the TurboDoc web parts on Mono: fastcgi-mono-server4 (127.0.0.1:9088) behind nginx-light
# (127.0.0.1:8088). 004 answers at http://127.0.0.1:8088/TurboDocService/Service.asmx, 011's src/ is the
# root application (http://127.0.0.1:8088/). Needs TURBODOC_SQLDATA (a folder made by
# 004_TurboDocService/db/create-db.sh). Logs and pid files go to $TURBODOC_RUN (default /tmp/turbodoc-web).
# Sites that 010 installs are served from $TURBODOC_SITES (see below).
# Usage: host/webhost.sh start|stop
set -e
root=$(cd "$(dirname "$0")/.." && pwd)
run=${TURBODOC_RUN:-/tmp/turbodoc-web}
svc=$root/004_TurboDocService/src
site=$root/011_TurboDocWebSite/src

stop() {
  [ -f "$run/nginx.pid" ] && nginx -c "$run/nginx.conf" -s stop 2>/dev/null || true
  if [ -f "$run/fastcgi.pid" ]; then
    pid=$(cat "$run/fastcgi.pid"); kill "$pid" 2>/dev/null || true
    i=0; while kill -0 "$pid" 2>/dev/null && [ $i -lt 50 ]; do sleep 0.2; i=$((i + 1)); done
  fi
  rm -f "$run/fastcgi.pid"
}

case "$1" in
start)
  : "${TURBODOC_SQLDATA:?set TURBODOC_SQLDATA to a folder made by 004_TurboDocService/db/create-db.sh}"
  stop
  mkdir -p "$run"
  # Sites installed by 010 (TurboDocConfigurator): each folder under $TURBODOC_SITES is served as /<folder>/.
  apps="/TurboDocService:$svc/,/:$site/"; locs=""
  for d in ${TURBODOC_SITES:+"$TURBODOC_SITES"/*/}; do
    [ -d "$d" ] || continue
    n=$(basename "$d"); apps="$apps,/$n:$d"
    locs="$locs location /$n/ { alias $d; index Login.aspx Service.asmx; include /etc/nginx/fastcgi_params; fastcgi_param SCRIPT_FILENAME \$request_filename; fastcgi_param PATH_INFO \"\"; fastcgi_pass 127.0.0.1:9088; }"
  done
  cat > "$run/nginx.conf" <<CONF
worker_processes 1;
pid $run/nginx.pid;
error_log $run/nginx-error.log;
events { worker_connections 64; }
http {
  client_body_temp_path $run/body; fastcgi_temp_path $run/fastcgi; proxy_temp_path $run/proxy;
  uwsgi_temp_path $run/uwsgi; scgi_temp_path $run/scgi;
  access_log $run/nginx-access.log;
  client_max_body_size 100m;
  fastcgi_read_timeout 600s;
  # One request a connection: Mono 6.8's HTTP client now and then sends a request on a kept-alive
  # connection that never answers, and the call waits until it times out.
  keepalive_timeout 0;
  server {
    listen 127.0.0.1:8088;
    $locs
    location /TurboDocService/ {
      alias $svc/;
      index Service.asmx;
      include /etc/nginx/fastcgi_params;
      fastcgi_param SCRIPT_FILENAME \$request_filename;
      fastcgi_param PATH_INFO "";
      fastcgi_pass 127.0.0.1:9088;
    }
    location / {
      root $site;
      index Login.aspx;
      include /etc/nginx/fastcgi_params;
      fastcgi_param SCRIPT_FILENAME \$request_filename;
      fastcgi_param PATH_INFO "";
      fastcgi_pass 127.0.0.1:9088;
    }
  }
}
CONF
  # No display for the service: a message box there would wait for a click that never comes.
  env -u DISPLAY MONO_IOMAP=all LANG=it_IT.UTF-8 TURBODOC_SQLDATA="$TURBODOC_SQLDATA" nohup fastcgi-mono-server4 \
    "/applications=$apps" /socket=tcp:127.0.0.1:9088 >"$run/fastcgi.log" 2>&1 &
  echo $! >"$run/fastcgi.pid"
  nginx -c "$run/nginx.conf"
  # The first request compiles the application: wait until the service answers.
  i=0
  until curl -sf -o /dev/null "http://127.0.0.1:8088/TurboDocService/Service.asmx?WSDL"; do
    i=$((i + 1)); [ $i -gt 90 ] && { echo "the service did not answer; see $run/fastcgi.log" >&2; exit 1; }
    sleep 1
  done
  echo "TurboDoc web host on http://127.0.0.1:8088 (service: /TurboDocService/Service.asmx)"
  ;;
stop) stop ;;
*) echo "usage: $0 start|stop" >&2; exit 2 ;;
esac
