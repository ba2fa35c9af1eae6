#!/usr/bin/env python3
"""Stand-in for an SMTP server: accepts every message on 127.0.0.1 and writes each one, as
received, to FOLDER/<n>.eml. modEmail sends through SmtpClient(MailSmtpClient), which uses port 25.

Usage: smtp-sink.py FOLDER [PORT]    (PORT defaults to 25)
"""
import os
import sys
import warnings

warnings.simplefilter("ignore", DeprecationWarning)  # smtpd/asyncore: Python 3.11 and before
import asyncore
import smtpd


class Sink(smtpd.SMTPServer):
    count = 0

    def process_message(self, peer, mailfrom, rcpttos, data, **kwargs):
        Sink.count += 1
        path = os.path.join(folder, "%d-%d.eml" % (os.getpid(), Sink.count))
        with open(path + ".tmp", "wb") as f:
            f.write(b"X-Envelope-From: %s\r\nX-Envelope-To: %s\r\n" % (mailfrom.encode(), ", ".join(rcpttos).encode()))
            f.write(data)
        os.replace(path + ".tmp", path)  # a reader never sees a half-written message


folder = sys.argv[1]
os.makedirs(folder, exist_ok=True)
port = int(sys.argv[2]) if len(sys.argv) > 2 else 25
Sink(("127.0.0.1", port), None)
print("smtp-sink: 127.0.0.1:%d -> %s" % (port, folder), flush=True)
asyncore.loop()
