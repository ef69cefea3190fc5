#!/bin/bash
# Starts the web services stand-in (WebServices.vb) on 127.0.0.1:${PORT:-8118} in the background:
# makes a local CA and a certificate for the hosts the program calls (once), trusts the CA for
# Mono, builds the stand-in and starts it. "start.sh stop" stops it. The program reaches it with
# http_proxy=http://127.0.0.1:${PORT:-8118}.
set -e
cd "$(dirname "$0")"
PORT=${PORT:-8118}
[ -f webservices.pid ] && kill "$(cat webservices.pid)" 2>/dev/null && sleep 0.5
rm -f webservices.pid
[ "$1" = stop ] && exit 0
mkdir -p certs
if [ ! -f certs/server.pfx ]; then
    openssl req -x509 -newkey rsa:2048 -nodes -keyout certs/ca.key -out certs/ca.crt -days 3650 -subj "/CN=JalvaRio stand-in CA $(date +%s%N)" 2>/dev/null
    openssl req -newkey rsa:2048 -nodes -keyout certs/server.key -out certs/server.csr -subj "/CN=www.googleapis.com" 2>/dev/null
    printf 'subjectAltName=DNS:www.googleapis.com,DNS:datamarket.accesscontrol.windows.net,DNS:api.microsofttranslator.com,DNS:translate.google.com,DNS:www.vendor-site.example\nextendedKeyUsage=serverAuth\n' > certs/ext.cnf
    openssl x509 -req -in certs/server.csr -CA certs/ca.crt -CAkey certs/ca.key -CAcreateserial -out certs/server.crt -days 3650 -extfile certs/ext.cnf 2>/dev/null
    openssl pkcs12 -export -in certs/server.crt -inkey certs/server.key -out certs/server.pfx -passout pass:jalvario \
        -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1
    cert-sync --user certs/ca.crt >/dev/null
fi
dotnet build -nologo -v q WebServices.vbproj >/dev/null
mono bin/Debug/net48/WebServices.exe "$PORT" certs/server.pfx > webservices.log 2>&1 &
echo $! > webservices.pid
for i in $(seq 50); do grep -q listening webservices.log && exit 0; sleep 0.2; done
cat webservices.log; exit 1
