#!/usr/bin/python3
# Stand-in for the mail server the program sends shared readings through (Tablero.ShareEmail:
# SmtpClient on port 25 with EnableSsl, i.e. STARTTLS, and the cfg's account). Built on Debian's
# python3-aiosmtpd; each message received is saved as an .eml file.
# Usage: smtp.py HOST PORT CERT KEY MAILDIR USER PASSWORD
import os
import ssl
import sys
import threading
import time

from aiosmtpd.controller import Controller
from aiosmtpd.smtp import AuthResult

host, port, cert, key, maildir, user, password = sys.argv[1:8]


class SaveMessage:
    async def handle_DATA(self, server, session, envelope):
        name = os.path.join(maildir, "%s.eml" % time.strftime("%Y%m%d-%H%M%S"))
        n = 0
        while os.path.exists(name):
            n += 1
            name = os.path.join(maildir, "%s-%d.eml" % (time.strftime("%Y%m%d-%H%M%S"), n))
        with open(name, "wb") as f:
            f.write(envelope.content)
        print("saved %s from %s to %s" % (name, envelope.mail_from, ",".join(envelope.rcpt_tos)), flush=True)
        return "250 Message accepted for delivery"


def authenticate(server, session, envelope, mechanism, auth_data):
    ok = auth_data.login.decode() == user and auth_data.password.decode() == password
    print("AUTH %s %s: %s" % (mechanism, auth_data.login.decode(), "ok" if ok else "refused"), flush=True)
    return AuthResult(success=ok)


context = ssl.create_default_context(ssl.Purpose.CLIENT_AUTH)
context.load_cert_chain(cert, key)
# Mono's TLS client offers only the older signature algorithms, which OpenSSL refuses by default.
context.set_ciphers("DEFAULT:@SECLEVEL=0")
os.makedirs(maildir, exist_ok=True)
controller = Controller(SaveMessage(), hostname=host, port=int(port), tls_context=context,
                        require_starttls=True, authenticator=authenticate, auth_require_tls=True)
controller.start()
print("SMTP stand-in on %s:%s, mail saved in %s" % (host, port, maildir), flush=True)
try:
    threading.Event().wait()
except KeyboardInterrupt:
    pass
finally:
    controller.stop()
