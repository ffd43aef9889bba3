#!/usr/bin/env bash
# Builds and starts the site at http://127.0.0.1:8080/: the SQL Server stand-in on 127.0.0.1:1433,
# fastcgi-mono-server4 on 127.0.0.1:9000 (stubs/ first on its PATH, for vbnc) and nginx before it.
# Usage: ./start.sh [DATA_FOLDER]   (the databases' SQLite files; data/ by default). Ctrl-C stops it all.
set -eu
root=$(cd "$(dirname "$0")" && pwd)
data=${1:-$root/data}
mkdir -p "$data" && data=$(cd "$data" && pwd)
run=$root/.run
mkdir -p "$run/nginx"
line="127.0.0.1 dbserver.example sqlserver.example"
grep -qF "$line" /etc/hosts || echo "$line" >> /etc/hosts

dotnet build "$root/src/VentasPartner.vbproj" -nologo -v q
dotnet build "$root/stubs/SqlServer/SqlServer.vbproj" -nologo -v q -o "$run/sqlserver"

cat > "$run/nginx.conf" <<CONF
daemon off; pid $run/nginx.pid; error_log $run/nginx-error.log;
events {}
http {
  access_log off;
  client_body_temp_path $run/nginx; proxy_temp_path $run/nginx; fastcgi_temp_path $run/nginx;
  uwsgi_temp_path $run/nginx; scgi_temp_path $run/nginx;
  server {
    listen 127.0.0.1:8080;
    root $root/src;
    location / {
      fastcgi_pass 127.0.0.1:9000;
      include /etc/nginx/fastcgi_params;
      fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
      fastcgi_param PATH_INFO "";
    }
  }
}
CONF

pids=()
trap 'kill "${pids[@]}" 2>/dev/null; wait' EXIT
trap 'exit 0' INT TERM
dotnet "$run/sqlserver/SqlServer.dll" "$data" "$root/db" & pids+=($!)
PATH="$root/stubs:$PATH" fastcgi-mono-server4 /applications=/:"$root/src" /socket=tcp:127.0.0.1:9000 & pids+=($!)
nginx -c "$run/nginx.conf" & pids+=($!)
echo "VentasPartner: http://127.0.0.1:8080/"
wait
