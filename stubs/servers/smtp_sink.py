#!/usr/bin/python3
"""SMTP sink for the tests (stands in for a mail server): aiosmtpd on 127.0.0.1, keeping each message it
receives as a .eml file in a folder. The envelope comes first as X-Envelope-From / X-Envelope-To lines, so
Bcc recipients can be read back too. AUTH LOGIN/PLAIN is offered without TLS and passes only the test
user's password; a client that sends no AUTH is taken as anonymous.
Usage: smtp_sink.py FOLDER PORT USER PASSWORD"""
import itertools
import os
import sys
import threading
import time

from aiosmtpd.controller import Controller
from aiosmtpd.smtp import AuthResult, LoginPassword

folder, port, user, password = sys.argv[1], int(sys.argv[2]), sys.argv[3], sys.argv[4]
counter = itertools.count(1)


class Keep:
    async def handle_DATA(self, server, session, envelope):
        name = "%s-%d-%04d.eml" % (time.strftime("%Y%m%d-%H%M%S"), os.getpid(), next(counter))
        part = os.path.join(folder, name + ".part")
        with open(part, "wb") as f:
            f.write(("X-Envelope-From: %s\r\n" % envelope.mail_from).encode())
            for rcpt in envelope.rcpt_tos:
                f.write(("X-Envelope-To: %s\r\n" % rcpt).encode())
            f.write(envelope.original_content)
        os.rename(part, os.path.join(folder, name))
        return "250 Message accepted"


def check(server, session, envelope, mechanism, auth_data):
    ok = (isinstance(auth_data, LoginPassword)
          and auth_data.login.decode() == user and auth_data.password.decode() == password)
    return AuthResult(success=ok, handled=False)


Controller(Keep(), hostname="127.0.0.1", port=port, authenticator=check, auth_require_tls=False).start()
threading.Event().wait()
