#!/usr/bin/env python3
"""Stand-in for the licence web service (SOAP 1.1, namespace http://tempuri.org/) that the
server's MelsaRex proxy and 002's com.lansavia proxy call. The real service can't be had here.
It always refuses: CheckLastRegistration and CheckCDKey answer false, CdkeyBlock answers "true"
(the key is blocked), and every other call, the activation calls among them, gets a SOAP fault.
Listens on 127.0.0.1; port from the first argument or LICENCE_PORT, default 8099."""
import os, re, sys
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer

ANSWERS = {'CheckLastRegistration': 'false', 'CheckCDKey': 'false', 'CdkeyBlock': 'true'}
ENVELOPE = ('<?xml version="1.0" encoding="utf-8"?><soap:Envelope '
            'xmlns:soap="http://schemas.xmlsoap.org/soap/envelope/"><soap:Body>%s</soap:Body></soap:Envelope>')


class Handler(BaseHTTPRequestHandler):
    def do_POST(self):
        body = self.rfile.read(int(self.headers.get('Content-Length') or 0)).decode('utf-8', 'replace')
        action = (self.headers.get('SOAPAction') or '').strip('"').rsplit('/', 1)[-1]
        if not action:
            m = re.search(r'<(?:\w+:)?Body[^>]*>\s*<(?:\w+:)?(\w+)', body)
            action = m.group(1) if m else ''
        if action in ANSWERS:
            status, inner = 200, '<%sResponse xmlns="http://tempuri.org/"><%sResult>%s</%sResult></%sResponse>' % (
                action, action, ANSWERS[action], action, action)
        else:
            status, inner = 500, ('<soap:Fault><faultcode>soap:Server</faultcode>'
                                  '<faultstring>%s refused: this licence service stand-in activates nothing</faultstring>'
                                  '</soap:Fault>' % action)
        data = (ENVELOPE % inner).encode('utf-8')
        self.send_response(status)
        self.send_header('Content-Type', 'text/xml; charset=utf-8')
        self.send_header('Content-Length', str(len(data)))
        self.end_headers()
        self.wfile.write(data)

    def log_message(self, fmt, *args):
        sys.stderr.write('licence stand-in: ' + fmt % args + '\n')


if __name__ == '__main__':
    port = int(sys.argv[1] if len(sys.argv) > 1 else os.environ.get('LICENCE_PORT', 8099))
    ThreadingHTTPServer(('127.0.0.1', port), Handler).serve_forever()
