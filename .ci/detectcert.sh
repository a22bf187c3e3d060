#!/usr/bin/env bash
# The HTTPS certificate of the Détect web service stand-in (stubs/DetectService) on this machine: a
# local CA and a certificate for localhost / 127.0.0.1 signed by it, made once under
# /var/lib/detectservice (localhost.pfx, no password), and the CA trusted by the system and by
# Mono's certificate store (cert-sync), so the lab code's own certificate check passes with no
# bypass. Idempotent. Run as root.
set -euo pipefail

STATE=/var/lib/detectservice
CA_NAME=telnevio-detectservice-ca

if ! command -v openssl >/dev/null || ! command -v update-ca-certificates >/dev/null; then
  export DEBIAN_FRONTEND=noninteractive
  apt-get install -y openssl ca-certificates >/dev/null 2>&1 || { apt-get update >/dev/null; apt-get install -y openssl ca-certificates >/dev/null; }
fi

mkdir -p "$STATE"
cd "$STATE"
if [ ! -f localhost.pfx ]; then
  openssl req -x509 -newkey rsa:2048 -nodes -keyout ca.key -out ca.crt -days 3650 \
    -subj "/CN=TelneVio DetectService test CA" \
    -addext "basicConstraints=critical,CA:TRUE" -addext "keyUsage=critical,keyCertSign,cRLSign" 2>/dev/null
  openssl req -newkey rsa:2048 -nodes -keyout localhost.key -out localhost.csr -subj "/CN=localhost" 2>/dev/null
  printf "subjectAltName=DNS:localhost,IP:127.0.0.1\nextendedKeyUsage=serverAuth\nbasicConstraints=CA:FALSE\nkeyUsage=digitalSignature,keyEncipherment\n" > localhost.ext
  openssl x509 -req -in localhost.csr -CA ca.crt -CAkey ca.key -CAcreateserial -out localhost.crt -days 3650 -extfile localhost.ext 2>/dev/null
  # Mono reads PKCS#12 files with the older SHA1/3DES protection only.
  openssl pkcs12 -export -out localhost.pfx -inkey localhost.key -in localhost.crt -passout pass: \
    -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1
fi

if ! cmp -s ca.crt "/usr/local/share/ca-certificates/$CA_NAME.crt"; then
  cp ca.crt "/usr/local/share/ca-certificates/$CA_NAME.crt"
  update-ca-certificates >/dev/null 2>&1
fi
if command -v cert-sync >/dev/null; then cert-sync --quiet /etc/ssl/certs/ca-certificates.crt; fi
