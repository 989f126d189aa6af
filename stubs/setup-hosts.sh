#!/bin/bash
# Points the vendor's host names at this machine for the web servers' stand-in: maps them to 127.0.0.1
# in /etc/hosts, makes a CA and a server certificate for them (in stubs/certs, not committed), has the
# machine and Mono trust the CA, and gives Mono's HttpListener the certificate for port 443. Idempotent; run as root.
set -e
HOSTS="api.example downloads.example api.bririfen.com.au bririfen.com.au imageplus.bririfen.com.au"
CERTS="$(cd "$(dirname "$0")" && pwd)/certs"
LISTENER="${XDG_CONFIG_HOME:-$HOME/.config}/.mono/httplistener"

for h in $HOSTS; do
  grep -qxF "127.0.0.1 $h" /etc/hosts || echo "127.0.0.1 $h" >> /etc/hosts
done

mkdir -p "$CERTS" "$LISTENER"
cd "$CERTS"
if [ ! -f ca.pem ]; then
  openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj "/CN=ServerTool stand-in CA" -keyout ca.key -out ca.pem 2>/dev/null
  rm -f server.pem
fi
if [ ! -f server.pem ]; then
  openssl req -newkey rsa:2048 -nodes -subj "/CN=api.example" -keyout server.key -out server.csr 2>/dev/null
  printf 'subjectAltName=%s\nextendedKeyUsage=serverAuth\n' "$(printf 'DNS:%s,' $HOSTS | sed 's/,$//')" > server.ext
  openssl x509 -req -days 825 -in server.csr -CA ca.pem -CAkey ca.key -CAcreateserial -extfile server.ext -out server.pem 2>/dev/null
fi

if ! cmp -s ca.pem /usr/local/share/ca-certificates/servertool-standin-ca.crt; then
  cp ca.pem /usr/local/share/ca-certificates/servertool-standin-ca.crt
  update-ca-certificates >/dev/null 2>&1
  # Mono's store, which the hook of update-ca-certificates does not always bring up to date
  cert-sync --quiet /etc/ssl/certs/ca-certificates.crt >/dev/null
fi
openssl x509 -in server.pem -outform DER -out "$LISTENER/443.cer"
openssl rsa -in server.key -outform PVK -pvk-none -out "$LISTENER/443.pvk" 2>/dev/null
