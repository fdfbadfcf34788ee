#!/usr/bin/env python3
# Stand-in HTTP receiver for HttpTraceListener: nothing served keeps a POST's body, so this
# answers each POST with 200 and prints its body. Usage: python3 stubs/http_receiver.py [port]
import sys
from http.server import BaseHTTPRequestHandler, HTTPServer


class Receiver(BaseHTTPRequestHandler):
    def do_POST(self):
        body = self.rfile.read(int(self.headers.get("Content-Length", 0)))
        print(f"POST {self.path}: {body.decode('utf-8', 'replace')}", flush=True)
        self.send_response(200)
        self.end_headers()

    def log_message(self, *args):
        pass


HTTPServer(("127.0.0.1", int(sys.argv[1]) if len(sys.argv) > 1 else 8085), Receiver).serve_forever()
