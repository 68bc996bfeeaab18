#!/usr/bin/env python3
# Stand-in for the floss shop that frmBuySupplies orders from (through frmUpload and Chilkat.Upload).
# It answers POST /ordersupplies.aspx with CHECKFLOSSES=YES (file lines "index|manufKey|id": each DMC floss
# is sold at a flat price per skein, with a variant id made from the floss id; others are not carried) or
# BUYFLOSSES=YES (file lines "variantId|qty": makes a cart and returns its id), framed as frmUpload reads
# them, and GET ?CARTID=n with a page listing that cart. Usage: python3 shop.py [port]  (default 8089)
import sys, zlib
from http.server import BaseHTTPRequestHandler, HTTPServer
from urllib.parse import urlparse, parse_qs

PRICE = "0.89"
carts = {}


def reply(data, status):
    body = "" if data is None else "|DATAHEADER|" + "<BR>".join(data) + "|DATATRAILER|"
    return body + "|STATUSHEADER|STATUSMESSAGE|" + status + "|STATUSTRAILER|"


class Shop(BaseHTTPRequestHandler):
    def send(self, text, kind="text/plain"):
        b = text.encode("utf-8")
        self.send_response(200)
        self.send_header("Content-Type", kind)
        self.send_header("Content-Length", str(len(b)))
        self.end_headers()
        self.wfile.write(b)

    def do_POST(self):
        boundary = self.headers.get("Content-Type", "").split("boundary=")[-1].encode()
        raw = self.rfile.read(int(self.headers.get("Content-Length", 0)))
        fields = {}
        for part in raw.split(b"--" + boundary)[1:-1]:
            head, _, value = part.partition(b"\r\n\r\n")
            name = head.decode("utf-8", "replace").split('name="')[1].split('"')[0]
            fields[name] = value[:-2].decode("utf-8", "replace")
        lines = [l.split("|") for l in fields.get("File1", "").splitlines() if l.strip()]
        if fields.get("CHECKFLOSSES") == "YES":
            data = []
            for f in lines:
                if len(f) == 3 and f[1].upper() == "DMC" and f[2]:
                    data.append("%s|Y|%s|%d" % (f[0], PRICE, zlib.crc32(f[2].encode()) & 0x7FFFFFFF))
                else:
                    data.append(f[0] + "|N")
            self.send(reply(data, "%d flosses checked" % len(data)) if data else reply(None, "No flosses were sent."))
        elif fields.get("BUYFLOSSES") == "YES":
            cart = [(f[0], f[1]) for f in lines if len(f) == 2 and f[0] != "0" and f[1].isdigit() and int(f[1]) > 0]
            if not cart:
                self.send(reply(None, "No supplies were sent."))
                return
            carts[len(carts) + 1] = cart
            self.send(reply([str(len(carts))], "%d supplies added to the cart" % len(cart)))
        else:
            self.send(reply(None, "Unknown request."))

    def do_GET(self):
        q = parse_qs(urlparse(self.path).query)
        cart = carts.get(int(q.get("CARTID", ["0"])[0] or 0), [])
        rows = "".join("<li>variant %s: %s skein(s) at %s</li>" % (v, n, PRICE) for v, n in cart)
        fabric = "<p>All fabrics are listed below.</p>" if "SHOWFABRIC" in q else ""
        self.send("<html><body><h1>Stand-in shop</h1><ul>%s</ul>%s</body></html>" % (rows, fabric), "text/html")


if __name__ == "__main__":
    HTTPServer(("127.0.0.1", int(sys.argv[1]) if len(sys.argv) > 1 else 8089), Shop).serve_forever()
