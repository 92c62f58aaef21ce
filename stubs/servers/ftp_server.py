#!/usr/bin/python3
"""FTP server for the tests (stands in for an FTP site): pyftpdlib on 127.0.0.1, plain FTP on one port and
FTPS on another (explicit: AUTH TLS or AUTH SSL, required for control and data), one user whose folder is FOLDER.
Usage: ftp_server.py FOLDER FTP_PORT FTPS_PORT USER PASSWORD CERTFILE KEYFILE"""
import sys

from pyftpdlib.authorizers import DummyAuthorizer
from pyftpdlib.handlers import FTPHandler, TLS_FTPHandler
from pyftpdlib.servers import FTPServer

folder, ftp_port, ftps_port, user, password, cert, key = sys.argv[1:8]
users = DummyAuthorizer()
users.add_user(user, password, folder, perm="elradfmwMT")


class Plain(FTPHandler):
    authorizer = users


class Secure(TLS_FTPHandler):
    authorizer = users
    certfile = cert
    keyfile = key
    tls_control_required = True
    tls_data_required = True


FTPServer(("127.0.0.1", int(ftp_port)), Plain)
FTPServer(("127.0.0.1", int(ftps_port)), Secure).serve_forever()
