#!/usr/bin/env bash
# Builds the site and serves it on 127.0.0.1:$PORT (default 8080) under fastcgi-mono-server4 behind
# nginx until stopped, creating the database from src/schema.sql when there is none. SITE names
# another folder to serve a copy of the site from, with a database of its own (the tests do).
set -e
cd "$(dirname "$0")"
port=${PORT:-8080}
site=${SITE:-$PWD/src}
npm ci --silent --no-audit --no-fund
mkdir -p src/App_JScript
cp node_modules/jquery/dist/jquery.min.js src/App_JScript/jquery-3.4.1.min.js
cp node_modules/ace-builds/src-min-noconflict/{ace,mode-powershell}.js src/App_JScript/
dotnet build src -nologo -v q
if [ "$site" != "$PWD/src" ]; then mkdir -p "$site" && cp -r src/web.config src/bin src/App_JScript src/images "$site"/; fi
mkdir -p "$site/App_Data"
[ -f "$site/App_Data/scripts.db" ] || sqlite3 "$site/App_Data/scripts.db" < src/schema.sql
run=$(mktemp -d)
trap 'kill $(jobs -p) 2>/dev/null; rm -rf "$run"' EXIT
trap 'exit' INT TERM
cat > "$run/nginx.conf" <<EOF
daemon off;
pid $run/nginx.pid;
events {}
http {
  access_log off;
  client_body_temp_path $run/body;
  fastcgi_temp_path $run/fastcgi;
  server {
    listen 127.0.0.1:$port;
    root $site;
    location / {
      include /etc/nginx/fastcgi_params;
      fastcgi_param PATH_INFO "";
      fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
      fastcgi_pass 127.0.0.1:$((port + 1));
    }
  }
}
EOF
fastcgi-mono-server4 /applications=/:"$site" /socket=tcp:127.0.0.1:$((port + 1)) < /dev/null &
nginx -c "$run/nginx.conf" -e "$run/error.log" &
echo "Serving http://127.0.0.1:$port/ (Ctrl-C stops it)"
wait -n
