#!/usr/bin/env bash
# Builds the page and starts it on 127.0.0.1 with what it needs: the directory stand-in (slapd),
# the database, fastcgi-mono-server4 and nginx. `bash start.sh` serves until Ctrl-C;
# `bash start.sh test` runs the tests against it, then stops it.
set -euo pipefail
cd "$(dirname "$0")"
PORT=${PORT:-8080} FCGI_PORT=${FCGI_PORT:-9000} LDAP_PORT=${LDAP_PORT:-3899}
root=$PWD
trap 'kill $(jobs -p) 2>/dev/null; wait' EXIT
rm -rf run src/App_Data && mkdir -p run/ldap src/App_Data

dotnet build src/App.vbproj
dotnet build stubs/SignIn/SignIn.vbproj

# The database, with one domain: the directory stand-in and its bind account.
sqlite3 src/App_Data/passwords.db <<SQL
.read src/schema.sql
.parameter set @fqdn "'127.0.0.1:$LDAP_PORT'"
INSERT INTO PrivilegedAccounts (PrivilegedAccountID, UserName, Password) VALUES (1, 'cn=admin,dc=example,dc=test', 'secret');
INSERT INTO ADDomains (ADDomainID, FQDN, PrivilegedAccountID) VALUES (1, @fqdn, 1);
SQL

slapadd -f stubs/slapd.conf -l stubs/seed.ldif
slapd -f stubs/slapd.conf -h "ldap://127.0.0.1:$LDAP_PORT/" -d 0 2>run/slapd.log &

fastcgi-mono-server4 /applications=/:"$root/src/" /socket=tcp:127.0.0.1:$FCGI_PORT >run/fastcgi.log 2>&1 &

cat >run/nginx.conf <<CONF
user root;
pid nginx.pid;
error_log error.log;
events {}
http {
    access_log off;
    server {
        listen 127.0.0.1:$PORT;
        root $root/src;
        # Only the pages and the images are served: the rest of src/ holds code and the database.
        location / { return 404; }
        location /images/ {}
        # The page that opens the popup belongs to the wider program: a stand-in.
        location = /opener.html { alias $root/stubs/opener.html; }
        location ~ \\.(aspx|axd)\$ {
            fastcgi_pass 127.0.0.1:$FCGI_PORT;
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
        }
    }
}
CONF
nginx -p "$root/run" -c nginx.conf -g 'daemon off;' &

for i in $(seq 60); do
    curl -s -o /dev/null "http://127.0.0.1:$PORT/logon.aspx" && break
    sleep 1
done
echo "Serving http://127.0.0.1:$PORT/opener.html (sign in at /logon.aspx)"
if [ "${1:-}" = test ]; then
    APP_URL=http://127.0.0.1:$PORT APP_DB=$root/src/App_Data/passwords.db dotnet test tests/Tests.vbproj
else
    wait
fi
