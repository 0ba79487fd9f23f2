#!/bin/bash
# Starts a local SMTP server (Debian's python3-aiosmtpd) on localhost:2525 with STARTTLS; mails land in the
# Maildir /var/lib/clientshare-mail/Maildir. Its certificate (for localhost: Mono matches no IP address) is signed
# by a local CA made trusted on this machine; it allows the old signature algorithms Debian's Mono offers, and
# accepts any login: a stand-in for the sender's mail server.
D=/var/lib/clientshare-mail
(: </dev/tcp/127.0.0.1/2525) 2>/dev/null && exit 0
mkdir -p $D/Maildir/tmp $D/Maildir/new $D/Maildir/cur && cd $D || exit 1
if [ ! -f smtp.crt ]; then
    openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj "/CN=ClientShare local CA" -keyout ca.key -out ca.crt &&
    openssl req -newkey rsa:2048 -nodes -subj "/CN=localhost" -keyout smtp.key -out smtp.csr &&
    printf "subjectAltName=DNS:localhost\nextendedKeyUsage=serverAuth\nbasicConstraints=CA:FALSE\n" > smtp.ext &&
    openssl x509 -req -in smtp.csr -CA ca.crt -CAkey ca.key -CAcreateserial -days 3650 -extfile smtp.ext -out smtp.crt || exit 1
    cp ca.crt /usr/local/share/ca-certificates/clientshare-ca.crt
    update-ca-certificates >/dev/null 2>&1; cert-sync /etc/ssl/certs/ca-certificates.crt >/dev/null 2>&1
fi 2>/dev/null
setsid /usr/bin/python3 - $D > $D/smtp.log 2>&1 < /dev/null <<'PY' &
import ssl, sys, time
from aiosmtpd.controller import Controller
from aiosmtpd.handlers import Mailbox
from aiosmtpd.smtp import AuthResult
d = sys.argv[1]
ctx = ssl.SSLContext(ssl.PROTOCOL_TLS_SERVER)
ctx.minimum_version = ssl.TLSVersion.TLSv1
ctx.set_ciphers("DEFAULT:@SECLEVEL=0")
ctx.load_cert_chain(d + "/smtp.crt", d + "/smtp.key")
Controller(Mailbox(d + "/Maildir"), hostname="localhost", port=2525, tls_context=ctx, require_starttls=False,
           authenticator=lambda *a: AuthResult(success=True)).start()
while True: time.sleep(3600)
PY
for i in $(seq 20); do (: </dev/tcp/127.0.0.1/2525) 2>/dev/null && exit 0; sleep 0.5; done
exit 1
