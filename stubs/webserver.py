#!/usr/bin/env python3
"""Stand-in for the maker's web servers and its licence server, for eKucharka.

The program asks its own host names (constants in the code); it reaches this server because it
is started with http_proxy pointing here, e.g. http_proxy=http://127.0.0.1:8080 (Mono's web
client honours it). Files are served from stubs/web/:

  http://www.recipes.example/ek_815D3WN9F0Q.php            web/packs.txt  (pack list, mCheckPackRecipes)
  http://www.recipes.example/ecb_898522RWUF11ver.php       web/version.txt (newest version, mCheckUpdate)
  http://www.cookbook-server.example/recipepack/<name>.ecf web/recipepack/<name>.ecf (DownloadRecipes)

Text files are kept in UTF-8 and sent as windows-1250, the encoding DownloadInfoFile reads.
The pack list has one line per pack: name|description|recipe count; the name plus ".ecf" is the
file under web/recipepack/.

The licence server always refuses (403, no body): the activation for an EK-ID
(www.vendor.example/ecb_autoactivation.php, AutoActivate) and the server time
(www.cookbook-server.example/servertime.php, CheckDate). The admin pack generator's announcements
(www.recipe-portal.example/ek_recpack.php and nk_loadxml.php, SendHttp) are answered "OK" and
logged. Anything else is 404.

Usage: python3 stubs/webserver.py [port]     (default 8080, listens on 127.0.0.1)
"""
import os
import sys
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer
from urllib.parse import urlsplit

WEB = os.path.join(os.path.dirname(os.path.abspath(__file__)), "web")

FILES = {
    ("www.recipes.example", "/ek_815D3WN9F0Q.php"): "packs.txt",
    ("www.recipes.example", "/ecb_898522RWUF11ver.php"): "version.txt",
}
PACKS = ("www.cookbook-server.example", "/recipepack/")
REFUSED = {
    ("www.vendor.example", "/ecb_autoactivation.php"),
    ("www.cookbook-server.example", "/servertime.php"),
}
ANNOUNCED = {
    ("www.recipe-portal.example", "/ek_recpack.php"),
    ("www.recipe-portal.example", "/nk_loadxml.php"),
}


class Handler(BaseHTTPRequestHandler):
    def do_GET(self):
        # Through a proxy the request line holds the whole URL; asked directly, the Host header names the host.
        url = urlsplit(self.path)
        host = (url.hostname or self.headers.get("Host", "").split(":")[0]).lower()
        path = url.path
        if (host, path) in REFUSED:
            return self.send(403, b"")
        if (host, path) in ANNOUNCED:
            return self.send(200, b"OK")
        name = FILES.get((host, path))
        if name is None and host == PACKS[0] and path.startswith(PACKS[1]):
            name = os.path.join("recipepack", os.path.basename(path))
        file = os.path.join(WEB, name) if name else None
        if not file or not os.path.isfile(file):
            return self.send(404, b"")
        with open(file, "rb") as f:
            body = f.read()
        if file.endswith(".txt"):
            body = body.decode("utf-8").encode("cp1250")
        self.send(200, body)

    def send(self, code, body):
        self.send_response(code)
        self.send_header("Content-Length", str(len(body)))
        self.send_header("Content-Type", "application/octet-stream")
        self.end_headers()
        self.wfile.write(body)


if __name__ == "__main__":
    port = int(sys.argv[1]) if len(sys.argv) > 1 else 8080
    ThreadingHTTPServer(("127.0.0.1", port), Handler).serve_forever()
