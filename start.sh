#!/bin/bash
# Builds the page and the sign-in stand-in, lays out the site in site/ and serves it on
# 127.0.0.1:$PORT (default 8080): nginx, with fastcgi-mono-server4 on $PORT + 1 behind it.
# SITE and RUN name other folders for the site and for the servers' files. ./stop.sh stops them.
set -e
cd "$(dirname "$0")"
PORT=${PORT:-8080}
SITE=$(realpath -m "${SITE:-site}")
RUN=$(realpath -m "${RUN:-.run}")
[ "$SITE" = "$PWD/site" ] || { mkdir -p "$SITE"; cp -r site/. "$SITE"; }
dotnet build src/App.vbproj -c Release -o "$SITE/bin" -nologo -v q
dotnet build stubs/SignIn.vbproj -c Release -o "$SITE/bin" -nologo -v q
mkdir -p "$SITE/jqueryui/js" "$SITE/jqueryui/css/cupertino" "$SITE/img" "$SITE/css" "$SITE/stubs" "$RUN"
cp /usr/share/javascript/jquery/jquery.min.js /usr/share/javascript/jquery-ui/jquery-ui.min.js "$SITE/jqueryui/js/"
cp /usr/share/javascript/jquery-ui-themes/cupertino/jquery-ui.min.css "$SITE/jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
cp -r /usr/share/javascript/jquery-ui-themes/cupertino/images "$SITE/jqueryui/css/cupertino/"
touch "$SITE/img/favicon.ico" "$SITE/css/Loginstyle.css" "$SITE/css/EMRstyle.css"
cp stubs/web.config "$SITE/stubs/"
[ -f "$SITE/App_Data/CAS.db" ] || sqlite3 "$SITE/App_Data/CAS.db" < "$SITE/App_Data/UserProfile.sql"

cat > "$RUN/nginx.conf" <<CONF
pid $RUN/nginx.pid;
events {}
http {
    access_log off;
    client_body_temp_path $RUN/body;
    fastcgi_temp_path $RUN/fastcgi;
    proxy_temp_path $RUN/proxy;
    uwsgi_temp_path $RUN/uwsgi;
    scgi_temp_path $RUN/scgi;
    server {
        listen 127.0.0.1:$PORT;
        root $SITE;
        location / {
            fastcgi_pass 127.0.0.1:$((PORT + 1));
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
        }
    }
}
CONF
fastcgi-mono-server4 /applications=/:"$SITE" /socket=tcp:127.0.0.1:$((PORT + 1)) > "$RUN/fastcgi.log" 2>&1 &
echo $! > "$RUN/fastcgi.pid"
nginx -p "$RUN" -c "$RUN/nginx.conf" -e "$RUN/error.log"
# The first request starts the application; wait for it.
curl -sf -o /dev/null --retry 60 --retry-all-errors --retry-delay 1 "http://127.0.0.1:$PORT/css/EMRstyle.css"
echo "Serving http://127.0.0.1:$PORT/ - sign in through the stand-in:"
echo "  http://127.0.0.1:$PORT/stubs/SignIn.axd?UserCode=U1&ResetPwd=E&F=0&Md=EMR"
