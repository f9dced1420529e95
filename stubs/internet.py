# Stand-in for the internet that DaldaTec.GotInternet asks: an HTTP proxy on 127.0.0.1 that
# answers every request with 200. The program reaches it through http_proxy.
import sys
from http.server import BaseHTTPRequestHandler, HTTPServer


class Online(BaseHTTPRequestHandler):
    def do_GET(self):
        body = b"online"
        self.send_response(200)
        self.send_header("Content-Length", str(len(body)))
        self.end_headers()
        self.wfile.write(body)

    do_HEAD = do_GET


HTTPServer(("127.0.0.1", int(sys.argv[1])), Online).serve_forever()
