#!/usr/bin/env python3
# Stand-in for the mail server of the licence requests, upgrade and support reports (reached through
# System.Net.Mail.SmtpClient, host from the setting LicenceServerSmtp, port 587 in the code).
# A loopback SMTP sink: it accepts EHLO/HELO, AUTH PLAIN or LOGIN (any login), MAIL, RCPT and DATA,
# sends nothing on, and stores each message it receives as a file <dir>/<time>-<n>.eml (the envelope
# first, as X-Envelope-From / X-Envelope-To lines, then the message as received).
# Usage: python3 stubs/smtp_sink.py [--host 127.0.0.1] [--port 587] [--dir stubs/mail]
# It prints "listening <host> <port>" once ready (--port 0 takes a free port).
import argparse, itertools, os, socketserver, time

counter = itertools.count(1)


class SmtpHandler(socketserver.StreamRequestHandler):
    def reply(self, line):
        self.wfile.write((line + "\r\n").encode("ascii"))
        self.wfile.flush()

    def readline(self):
        line = self.rfile.readline()
        if not line:
            raise ConnectionError("closed")
        return line.decode("utf-8", "replace").rstrip("\r\n")

    def handle(self):
        mail_from, rcpt_to = "", []
        self.reply("220 localhost SMTP sink ready")
        try:
            while True:
                line = self.readline()
                verb = line[:4].upper()
                if verb == "EHLO":
                    self.reply("250-localhost")
                    self.reply("250-AUTH PLAIN LOGIN")
                    self.reply("250 8BITMIME")
                elif verb == "HELO":
                    self.reply("250 localhost")
                elif verb == "AUTH":
                    words = line.split()
                    if words[1].upper() == "LOGIN":
                        if len(words) < 3:
                            self.reply("334 VXNlcm5hbWU6")
                            self.readline()
                        self.reply("334 UGFzc3dvcmQ6")
                        self.readline()
                    elif len(words) < 3:
                        self.reply("334 ")
                        self.readline()
                    self.reply("235 2.7.0 Authentication successful")
                elif verb == "MAIL":
                    mail_from, rcpt_to = line.split(":", 1)[1].strip(), []
                    self.reply("250 2.1.0 OK")
                elif verb == "RCPT":
                    rcpt_to.append(line.split(":", 1)[1].strip())
                    self.reply("250 2.1.5 OK")
                elif verb == "DATA":
                    self.reply("354 End data with <CR><LF>.<CR><LF>")
                    lines = []
                    while True:
                        data = self.readline()
                        if data == ".":
                            break
                        lines.append(data[1:] if data.startswith("..") else data)
                    self.store(mail_from, rcpt_to, lines)
                    self.reply("250 2.0.0 OK stored")
                elif verb == "RSET":
                    mail_from, rcpt_to = "", []
                    self.reply("250 OK")
                elif verb == "QUIT":
                    self.reply("221 Bye")
                    return
                else:
                    self.reply("250 OK")
        except ConnectionError:
            return

    def store(self, mail_from, rcpt_to, lines):
        name = "%s-%d.eml" % (time.strftime("%Y%m%d-%H%M%S"), next(counter))
        head = ["X-Envelope-From: " + mail_from] + ["X-Envelope-To: " + r for r in rcpt_to]
        with open(os.path.join(self.server.folder, name), "w", encoding="utf-8", newline="") as f:
            f.write("\r\n".join(head + lines) + "\r\n")


def main():
    p = argparse.ArgumentParser()
    p.add_argument("--host", default="127.0.0.1")
    p.add_argument("--port", type=int, default=587)
    p.add_argument("--dir", default=os.path.join(os.path.dirname(os.path.abspath(__file__)), "mail"))
    a = p.parse_args()
    os.makedirs(a.dir, exist_ok=True)
    socketserver.ThreadingTCPServer.allow_reuse_address = True
    server = socketserver.ThreadingTCPServer((a.host, a.port), SmtpHandler)
    server.daemon_threads = True
    server.folder = a.dir
    print("listening %s %d" % server.server_address, flush=True)
    server.serve_forever()


if __name__ == "__main__":
    main()
