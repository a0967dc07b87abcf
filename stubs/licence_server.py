#!/usr/bin/env python3
# Stand-in for the licence server (reached over HTTP at the setting LicenceServerUrl by
# LicenceStatusCheck_V2015, TryWebRegister and CheckWebStatus). It always refuses: every request,
# whatever it asks, gets the answer "status=0" and no key. No key is made or validated here.
# Usage: python3 stubs/licence_server.py [--host 127.0.0.1] [--port 18087]
# It prints "listening <host> <port>" once ready (--port 0 takes a free port).
import argparse
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer


class Refusal(BaseHTTPRequestHandler):
    def answer(self):
        body = b"status=0\r\n"
        self.send_response(200)
        self.send_header("Content-Type", "text/plain")
        self.send_header("Content-Length", str(len(body)))
        self.end_headers()
        self.wfile.write(body)

    do_GET = do_POST = answer

    def log_message(self, *args):
        pass


def main():
    p = argparse.ArgumentParser()
    p.add_argument("--host", default="127.0.0.1")
    p.add_argument("--port", type=int, default=18087)
    a = p.parse_args()
    server = ThreadingHTTPServer((a.host, a.port), Refusal)
    print("listening %s %d" % server.server_address, flush=True)
    server.serve_forever()


if __name__ == "__main__":
    main()
