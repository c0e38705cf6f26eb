#!/usr/bin/env python3
"""Stand-in for the vendor's update server (www.vendor.example), which cannot be had here.

Answers GET on 127.0.0.1:PORT with the files of FOLDER, by the path of the address asked; a
request that comes through it as a proxy (an absolute address in the request line) is served
the same way. The program is pointed at it with http_proxy=http://127.0.0.1:PORT.

    python3 stubs/updateserver.py PORT FOLDER
"""
import http.server
import sys
import urllib.parse


class Handler(http.server.SimpleHTTPRequestHandler):
    def translate_path(self, path):
        return super().translate_path(urllib.parse.urlsplit(path).path)


if __name__ == "__main__":
    port, folder = int(sys.argv[1]), sys.argv[2]
    server = http.server.ThreadingHTTPServer(
        ("127.0.0.1", port), lambda *a: Handler(*a, directory=folder))
    server.serve_forever()
