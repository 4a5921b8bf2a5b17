#!/usr/bin/env bash
# Builds the site and serves it on 127.0.0.1: Mono's FastCGI server behind nginx. Ctrl+C stops both.
# Usage: ./start.sh [PORT] [SITE]   (PORT defaults to 8080, SITE to src/; FastCGI takes PORT + 1)
set -e
here=$(cd "$(dirname "$0")" && pwd)
port=${1:-8080}
site=$(cd "${2:-$here/src}" && pwd)
dotnet build "$here/src/App.vbproj" -o "$site/bin" -nologo -v q
[ -x "$here/.tools/pwsh" ] || dotnet tool install PowerShell --version 7.6.10 --tool-path "$here/.tools"
export PATH="$here/stubs:$here/.tools:$PATH"

run=$(mktemp -d)
trap 'kill $(jobs -p) 2>/dev/null; rm -rf "$run"' EXIT
trap 'exit' INT TERM
cat > "$run/nginx.conf" <<CONF
worker_processes 1;
pid $run/nginx.pid;
events {}
http {
    access_log off;
    client_body_temp_path $run;
    server {
        listen 127.0.0.1:$port;
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME $site\$fastcgi_script_name;
            fastcgi_pass 127.0.0.1:$((port + 1));
        }
    }
}
CONF
fastcgi-mono-server4 /applications=/:"$site" /socket=tcp:127.0.0.1:$((port + 1)) &
nginx -c "$run/nginx.conf" -p "$run" -e "$run/error.log" -g 'daemon off;' &
echo "Open http://127.0.0.1:$port/TestScript.aspx?ScriptID=1"
wait
