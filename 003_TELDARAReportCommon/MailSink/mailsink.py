#!/usr/bin/env python3
# Local mail sink for trying EmailReportForm (stand-in for the company's mail server): a minimal SMTP
# server that accepts every message and saves it as an .eml file; nothing is relayed.
#   python3 003_TELDARAReportCommon/MailSink/mailsink.py [host] [port] [folder]
#   defaults: 127.0.0.1 1025 /tmp/teldara-mail  (database/000 seeds mail account 0 = 127.0.0.1:1025)
import os, socketserver, sys, time

HOST = sys.argv[1] if len(sys.argv) > 1 else "127.0.0.1"
PORT = int(sys.argv[2]) if len(sys.argv) > 2 else 1025
FOLDER = sys.argv[3] if len(sys.argv) > 3 else "/tmp/teldara-mail"


class Smtp(socketserver.StreamRequestHandler):
    def reply(self, line):
        self.wfile.write((line + "\r\n").encode("ascii"))

    def handle(self):
        self.reply("220 localhost mail sink")
        sender, rcpts = "", []
        while True:
            line = self.rfile.readline()
            if not line:
                return
            cmd = line.decode("utf-8", "replace").strip()
            verb = cmd[:4].upper()
            if verb == "EHLO":
                self.wfile.write(b"250-localhost\r\n250-8BITMIME\r\n250-SMTPUTF8\r\n250 SIZE 52428800\r\n")
            elif verb == "HELO":
                self.reply("250 localhost")
            elif verb == "MAIL":
                sender, rcpts = (cmd[10:].split() or [""])[0], []
                self.reply("250 OK")
            elif verb == "RCPT":
                rcpts.append((cmd[8:].split() or [""])[0])
                self.reply("250 OK")
            elif verb == "DATA":
                self.reply("354 End data with <CR><LF>.<CR><LF>")
                data = []
                while True:
                    l = self.rfile.readline()
                    if not l or l in (b".\r\n", b".\n"):
                        break
                    data.append(l[1:] if l.startswith(b"..") else l)
                os.makedirs(FOLDER, exist_ok=True)
                name = os.path.join(FOLDER, time.strftime("%Y%m%d-%H%M%S-") + str(time.time_ns() % 1000000) + ".eml")
                with open(name, "wb") as f:
                    f.write(b"".join(data))
                print("mail from %s to %s saved in %s" % (sender, ", ".join(rcpts), name), flush=True)
                self.reply("250 OK queued")
            elif verb == "QUIT":
                self.reply("221 Bye")
                return
            elif verb in ("RSET", "NOOP"):
                sender, rcpts = "", []
                self.reply("250 OK")
            else:
                self.reply("502 Command not implemented")


class Server(socketserver.ThreadingMixIn, socketserver.TCPServer):
    allow_reuse_address = True
    daemon_threads = True


if __name__ == "__main__":
    print("mail sink on %s:%d, messages in %s" % (HOST, PORT, FOLDER), flush=True)
    Server((HOST, PORT), Smtp).serve_forever()
