#!/bin/bash
# Avvia MariaDB, crea il database, compila e serve il sito su http://127.0.0.1:8080/ fino all'arresto.
# Con "test" esegue i test su quel sito, poi ferma ciò che ha avviato.
set -e
cd "$(dirname "$0")"
R=$PWD N=/tmp/provadgv
service mariadb start
mysql < src/App_Data/schema.sql
dotnet build src/Provadgv.vbproj
mkdir -p $N
cat > $N/nginx.conf <<END
daemon off; pid $N/nginx.pid; error_log stderr;
events {}
http { access_log off; server { listen 127.0.0.1:8080; root $R/src; location / {
  include /etc/nginx/fastcgi_params; fastcgi_param PATH_INFO ""; fastcgi_index Default.aspx;
  fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name; fastcgi_pass 127.0.0.1:9000; } } }
END
trap 'kill $(jobs -p) 2>/dev/null; service mariadb stop' EXIT
PATH=$R/stubs:$PATH fastcgi-mono-server4 /applications=/:$R/src /socket=tcp:127.0.0.1:9000 &
nginx -c $N/nginx.conf -p $N &
if [ "$1" = test ]; then
  until curl -so /dev/null http://127.0.0.1:8080/; do sleep 1; done
  dotnet test tests
else
  wait
fi
