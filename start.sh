#!/bin/bash
# Builds what is missing and serves the site (src/) on http://127.0.0.1:${PORT:-8080}/:
# nginx in front of fastcgi-mono-server4. Ctrl-C (or SIGTERM) stops both.
set -e
cd "$(dirname "$0")"
PORT=${PORT:-8080}
FCGI_PORT=${FCGI_PORT:-$((PORT + 1))}

dotnet build src/App.vbproj -nologo -v quiet

if [ ! -f src/jqueryui/js/jquery-1.9.0.js ]; then
    [ -d node_modules/jquery-ui ] || npm install --no-audit --no-fund
    mkdir -p src/jqueryui/js src/jqueryui/css/cupertino
    cp node_modules/jquery/jquery.js src/jqueryui/js/jquery-1.9.0.js
    # jquery-ui.js begins with a CommonJS require line that a browser can't run
    grep -v '^var jQuery = require' node_modules/jquery-ui/jquery-ui.js > src/jqueryui/js/jquery-ui-1.10.0.custom.js
    cp -r node_modules/jquery-ui-themes/themes/cupertino/images src/jqueryui/css/cupertino/
    cp node_modules/jquery-ui-themes/themes/cupertino/jquery-ui.css src/jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css
fi

if [ ! -f src/App_Data/diet.db ]; then
    cat src/App_Data/schema.sql stubs/sample-data.sql | sqlite3 src/App_Data/diet.db
fi

RUN=$(mktemp -d)
chmod 755 "$RUN"  # nginx workers write request bodies under it
sed -e "s|@PORT@|$PORT|g" -e "s|@FCGI_PORT@|$FCGI_PORT|g" -e "s|@SITE@|$PWD/src|g" -e "s|@RUN@|$RUN|g" nginx.conf > "$RUN/nginx.conf"
fastcgi-mono-server4 /applications=/:"$PWD/src/" /socket=tcp:127.0.0.1:$FCGI_PORT &
MONO_PID=$!
nginx -p "$RUN" -e "$RUN/error.log" -c "$RUN/nginx.conf" -g 'daemon off;' &
NGINX_PID=$!
trap 'kill $MONO_PID $NGINX_PID 2>/dev/null; wait; rm -rf "$RUN"' EXIT
trap 'exit 0' INT TERM
echo "Diet Approval: http://127.0.0.1:$PORT/Dietary/DietApproval.aspx"
wait
