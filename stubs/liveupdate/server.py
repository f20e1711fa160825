#!/usr/bin/env python3
"""Stand-in for the live-update server from which the server program (010, frm_Splash.DownloadUpdatexml)
downloads APILiveUpdate.xml to compare with its own Config/APILiveUpdate.xml. The real server can't be had here.
GET /liveupdate/<product>/APILiveUpdate.xml answers the product's versions, kept in versions.json beside it
(or the file LIVEUPDATE_DATA names), in the shape of the program's own file: Setting/APIDash with Ver,
Main and DBUpdate. Any other path, or a product it doesn't keep, gets 404.
Listens on 127.0.0.1; port from the first argument or LIVEUPDATE_PORT, default 8104."""
import json, os, sys
import xml.etree.ElementTree as ET
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer

DATA = os.environ.get('LIVEUPDATE_DATA') or os.path.join(os.path.dirname(os.path.abspath(__file__)), 'versions.json')


def live_update(versions):
    setting = ET.Element('Setting')
    parent = ET.SubElement(setting, 'APIDash')
    ET.SubElement(parent, 'Ver').text = versions['Ver']
    for group in ('Main', 'DBUpdate'):
        node = ET.SubElement(parent, group)
        for name, version in versions.get(group, {}).items():
            ET.SubElement(node, name).text = version
    return ET.tostring(setting, encoding='utf-8', xml_declaration=True)


class Handler(BaseHTTPRequestHandler):
    def do_GET(self):
        parts = self.path.split('?')[0].strip('/').split('/')
        with open(DATA, encoding='utf-8') as f:
            products = json.load(f)
        if len(parts) == 3 and parts[0] == 'liveupdate' and parts[2] == 'APILiveUpdate.xml' and parts[1] in products:
            status, data = 200, live_update(products[parts[1]])
        else:
            status, data = 404, b'no such live-update file'
        self.send_response(status)
        self.send_header('Content-Type', 'text/xml; charset=utf-8' if status == 200 else 'text/plain')
        self.send_header('Content-Length', str(len(data)))
        self.end_headers()
        self.wfile.write(data)

    def log_message(self, fmt, *args):
        sys.stderr.write('live-update stand-in: ' + fmt % args + '\n')


if __name__ == '__main__':
    port = int(sys.argv[1] if len(sys.argv) > 1 else os.environ.get('LIVEUPDATE_PORT', 8104))
    ThreadingHTTPServer(('127.0.0.1', port), Handler).serve_forever()
