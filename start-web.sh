#!/usr/bin/env bash
# Serves the web module from an install folder (the site in <folder>/web, the database <folder>/psec.dat):
# nginx in front of fastcgi-mono-server4, both on 127.0.0.1.
#   start-web.sh [port] [install folder]     starts it (port 8080, folder install/ by default) and prints the URL
#   start-web.sh stop [install folder]       stops what it started there
set -e
here="$(cd "$(dirname "$0")" && pwd)"
if [ "$1" = stop ]; then
  run="$(cd "${2:-$here/install}" && pwd)/run"
  for f in "$run/nginx.pid" "$run/fastcgi.pid"; do [ -f "$f" ] && kill "$(cat "$f")" 2>/dev/null; rm -f "$f"; done
  exit 0
fi
port="${1:-8080}"
inst="$(cd "${2:-$here/install}" && pwd)"
run="$inst/run"
mkdir -p "$run/tmp"
export MONO_IOMAP=all

# The database when there is none, and one user to log in with (Nº Folha 1, password 1234) when it holds no employee.
[ -f "$inst/psec.dat" ] || sqlite3 "$inst/psec.dat" < "$here/db/schema.sql"
if [ "$(sqlite3 "$inst/psec.dat" 'select count(*) from funcionarios')" = 0 ]; then
  sqlite3 "$inst/psec.dat" "insert or ignore into departamentos values (1, 'Geral'); insert or ignore into funcoes values (1, 'Geral');
    insert into funcionarios (id, nome, n_folha, n_identificador, web_senha, departamento_id, funcao_id) values (1, 'Administrador', '1', '1', '1234', 1, 1);"
fi

# The short date format the login checks in the server account's registry, as the host holds it.
reg="$HOME/.mono/registry/CurrentUser/control panel/international"
if [ ! -f "$reg/values.xml" ]; then
  mkdir -p "$reg"
  printf '<values>\n<value name="sShortDate"\ntype="string">d/M/yyyy</value>\n</values>\n' > "$reg/values.xml"
fi

fport=$((port + 1))
setsid fastcgi-mono-server4 /applications=/:"$inst/web" /socket=tcp:127.0.0.1:$fport \
  /logfile="$run/fastcgi.log" /loglevels=Standard > "$run/fastcgi.out" 2>&1 < /dev/null &
echo $! > "$run/fastcgi.pid"

# Started as root, the workers read the site as the same user (the default "nobody" may not reach the folder).
cat > "$run/nginx.conf" <<EOF
$([ "$(id -u)" = 0 ] && echo "user root;")
worker_processes 1;
pid $run/nginx.pid;
error_log $run/nginx-error.log;
events { worker_connections 64; }
http {
  include /etc/nginx/mime.types;
  access_log off;
  client_body_temp_path $run/tmp/body;
  proxy_temp_path $run/tmp/proxy;
  fastcgi_temp_path $run/tmp/fastcgi;
  uwsgi_temp_path $run/tmp/uwsgi;
  scgi_temp_path $run/tmp/scgi;
  server {
    listen 127.0.0.1:$port;
    root $inst/web;
    # fastcgi-mono-server4 sends text/html without a charset; the pages are UTF-8.
    charset utf-8;
    location = / { return 302 /Paginas/pgLogin.aspx; }
    location ~* ^/(bin|App_Data)/ { return 404; }
    location ~* \.(aspx|ashx|axd|asmx|config)\$ {
      include /etc/nginx/fastcgi_params;
      fastcgi_param PATH_INFO "";
      fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
      fastcgi_pass 127.0.0.1:$fport;
    }
  }
}
EOF
nginx -p "$run" -c "$run/nginx.conf"

url="http://127.0.0.1:$port/Paginas/pgLogin.aspx"
for i in $(seq 1 120); do
  case "$(curl -s -o /dev/null -m 10 -w '%{http_code}' "$url")" in 000|502) ;; *) break ;; esac
  sleep 0.5
done
echo "$url"
