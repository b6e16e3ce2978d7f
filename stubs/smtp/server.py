#!/usr/bin/python3
# Stand-in for the SMTP server of the mail dialogs (mail the log, send an opinion): Debian's
# python3-aiosmtpd on 127.0.0.1. Every message received is written whole to <dir>/<n>.eml, with
# the envelope (sender, recipients, login) in X-Stub-* header lines on top.
# STARTTLS is offered (not required) when a certificate is given, which the dialogs' "SSL" box
# (System.Net.Mail.SmtpClient.EnableSsl) asks for; AUTH is then offered and any login is accepted.
import argparse
import logging
import os
import signal
import ssl
import sys
import warnings

from aiosmtpd.controller import Controller
from aiosmtpd.smtp import SMTP, AuthResult


class Mailbox:
    def __init__(self, folder):
        self.folder = folder
        os.makedirs(folder, exist_ok=True)

    async def handle_DATA(self, server, session, envelope):
        names = [n for n in os.listdir(self.folder) if n.endswith(".eml")]
        path = os.path.join(self.folder, "%04d.eml" % (len(names) + 1))
        login = getattr(session.auth_data, "login", b"") or b""
        login = login.decode(errors="replace")
        tls = server.transport.get_extra_info("ssl_object")
        head = ("X-Stub-Mail-From: %s\r\nX-Stub-Rcpt-To: %s\r\n"
                "X-Stub-Login: %s\r\nX-Stub-TLS: %s\r\n"
                % (envelope.mail_from, ", ".join(envelope.rcpt_tos),
                   login, tls.version() if tls else "no"))
        with open(path + ".part", "wb") as f:
            f.write(head.encode() + envelope.original_content)
        os.replace(path + ".part", path)
        print("received", path, "from", envelope.mail_from, "to", envelope.rcpt_tos, flush=True)
        return "250 Message accepted for delivery"


def accept_any_login(server, session, envelope, mechanism, auth_data):
    return AuthResult(success=True, auth_data=auth_data)


def main():
    # aiosmtpd itself logs a warning on each AUTH (it sets its deprecated Session.login_data),
    # and TLS 1.0 is deprecated in Python: both are expected here.
    logging.getLogger("mail.log").setLevel(logging.ERROR)
    warnings.filterwarnings("ignore", category=DeprecationWarning)
    ap = argparse.ArgumentParser()
    ap.add_argument("--port", type=int, default=2525)
    ap.add_argument("--dir", required=True)
    ap.add_argument("--cert")
    ap.add_argument("--key")
    a = ap.parse_args()
    tls = None
    if a.cert and a.key:
        tls = ssl.create_default_context(ssl.Purpose.CLIENT_AUTH)
        tls.load_cert_chain(a.cert, a.key)
        # Mono's SmtpClient starts TLS 1.0 (SslProtocols.Default), whose signatures OpenSSL 3
        # refuses at its default security level: the stand-in lets them through.
        tls.minimum_version = ssl.TLSVersion.TLSv1
        tls.set_ciphers("DEFAULT:@SECLEVEL=0")

    class Ctl(Controller):
        def factory(self):
            return SMTP(self.handler, hostname="127.0.0.1", tls_context=tls,
                        require_starttls=False, auth_require_tls=True,
                        authenticator=accept_any_login)

    ctl = Ctl(Mailbox(a.dir), hostname="127.0.0.1", port=a.port)
    ctl.start()
    print("SMTP stand-in on 127.0.0.1:%d, mail in %s, STARTTLS %s"
          % (a.port, a.dir, "on" if tls else "off"), flush=True)
    signal.signal(signal.SIGTERM, lambda *_: sys.exit(0))
    try:
        signal.pause()
    finally:
        ctl.stop()


if __name__ == "__main__":
    main()
