#!/usr/bin/env python3
"""Stand-in for the program's update web servers, which can't be had here.

It serves the files under ROOT by the request's path, for whatever host is asked: the program's
hosts reach it through the http_proxy setting, which sends it the whole URL. It binds to
127.0.0.1 only. What it serves (a version list such as Upgrade/SenseMaster/CompanionUpgrade.txt
and the zips it names) is put under ROOT by whoever runs it.

Usage: webserver.py ROOT [PORT]   (PORT defaults to 8642)
"""
import functools
import http.server
import sys
import urllib.parse


class Handler(http.server.SimpleHTTPRequestHandler):
    def translate_path(self, path):
        return super().translate_path(urllib.parse.urlsplit(path).path)


if __name__ == "__main__":
    port = int(sys.argv[2]) if len(sys.argv) > 2 else 8642
    handler = functools.partial(Handler, directory=sys.argv[1])
    http.server.ThreadingHTTPServer(("127.0.0.1", port), handler).serve_forever()
