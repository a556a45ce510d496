#!/usr/bin/python3
# Stand-in for the internet in the program's connection check: a loopback HTTP responder that answers
# 200 to any request. Point the program at it with http_proxy=http://127.0.0.1:PORT.
# Usage: /usr/bin/python3 httpok.py PORT
import sys
from http.server import BaseHTTPRequestHandler, HTTPServer


class Ok(BaseHTTPRequestHandler):
    def do_GET(self):
        self.send_response(200)
        self.send_header("Content-Length", "0")
        self.end_headers()

    do_HEAD = do_POST = do_GET


HTTPServer(("127.0.0.1", int(sys.argv[1])), Ok).serve_forever()
