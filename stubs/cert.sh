#!/usr/bin/env bash
# Stand-in certificate for the outside hosts (the product web site over HTTPS, the SMTP server's
# STARTTLS): makes a self-signed certificate for 127.0.0.1 / localhost once, under
# ${STUBS_CERT_DIR:-/tmp/stubs-cert}, and makes it trusted by the system and by Mono.
# Used by website/start.sh and smtp/start.sh. Needs: openssl, ca-certificates, mono-devel (cert-sync).
set -euo pipefail
dir="${STUBS_CERT_DIR:-/tmp/stubs-cert}"
mkdir -p "$dir"

# A CA itself (so it can be its own trust anchor). Mono checks a host name written as an IP
# address against the DNS names only, so 127.0.0.1 is a DNS name as well as an IP address.
if [ ! -s "$dir/cert.pem" ] || [ ! -s "$dir/key.pem" ]; then
  openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -sha256 \
    -keyout "$dir/key.pem" -out "$dir/cert.pem" \
    -subj "/CN=127.0.0.1 stand-in host" \
    -addext "subjectAltName=IP:127.0.0.1,DNS:127.0.0.1,DNS:localhost" \
    -addext "basicConstraints=critical,CA:TRUE" \
    -addext "keyUsage=critical,digitalSignature,keyEncipherment,keyCertSign" \
    -addext "extendedKeyUsage=serverAuth" 2>/dev/null
fi

# Trust: the certificate joins the system bundle (update-ca-certificates: curl, python), and
# cert-sync copies that whole bundle into Mono's store, which HttpWebRequest, WebClient and
# SmtpClient check. cert-sync makes the store equal to the bundle it is given, so it always gets
# the full bundle, never the certificate alone (that would drop every other root from Mono's store).
if [ "$(id -u)" = 0 ]; then
  if ! cmp -s "$dir/cert.pem" /usr/local/share/ca-certificates/stubs-host.crt; then
    cp "$dir/cert.pem" /usr/local/share/ca-certificates/stubs-host.crt
    update-ca-certificates >/dev/null 2>&1
    cert-sync --quiet /etc/ssl/certs/ca-certificates.crt >/dev/null
  fi
else
  cat /etc/ssl/certs/ca-certificates.crt "$dir/cert.pem" > "$dir/bundle.pem"
  cert-sync --quiet --user "$dir/bundle.pem" >/dev/null
fi
