#!/usr/bin/env python3
"""Stand-in for the GST portal API that 004_ELDABEX's clients call (ELDABEXPublicAPIAuthClient,
ELDABEXPublicAPIClient and the return clients built on ELDABEXReturnsClient). The real service can't
be had here; this one is written from those clients. Its paths are the ones the README's ELDABEX.*
settings name:
  POST /authenticate  public-API sign-in: txnid is the client's app key encrypted with the public key
      of 004's Keys/gstportal-stand-in.cer (its private key is private_key.pem here), key the password
      encrypted with the app key; the user name and the password opened from key must be in
      data.json (the plain password field carries the user id and is not checked).
      Answers an auth_token and sek, a new session key encrypted with the app key.
  GET  /search?gstin=...  taxpayer search in data.json: status "1" with the record in Base64, or
      status "0" with an error block when no taxpayer has that GSTIN.
  PUT  /returns/<form>  save (action RETSAVE) under the session of the auth-token header: data is the
      Base64 JSON encrypted with the session key, hmac its HMAC-SHA256, checked; the JSON is kept in
      memory per form, GSTIN and period.
  GET  /returns/<form>?gstin=...&ret_period=...  answers what was saved, encrypted with a new response
      key (rek) that goes along encrypted with the session key.
AES is AES-256-ECB with PKCS7 padding. AES and RSA go through the openssl command (mono-devel brings it
in through ca-certificates). Listens on 127.0.0.1; port from the first argument or GSTPORTAL_PORT,
default 8102."""
import base64, hashlib, hmac, json, os, secrets, subprocess, sys
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer
from urllib.parse import parse_qs, urlsplit

HERE = os.path.dirname(os.path.abspath(__file__))
PRIVATE_KEY = os.path.join(HERE, 'private_key.pem')
with open(os.path.join(HERE, 'data.json'), encoding='utf-8') as f:
    DATA = json.load(f)
SESSIONS = {}  # auth token -> session key
RETURNS = {}   # (form path, GSTIN, period) -> the saved JSON


def openssl(args, data):
    return subprocess.run(['openssl'] + args, input=data, capture_output=True, check=True).stdout


def aes(data, key, decrypt=False):
    return openssl(['enc', '-aes-256-ecb', '-K', key.hex()] + (['-d'] if decrypt else []), data)


def b64(data):
    return base64.b64encode(data).decode('ascii')


def error(code, message):
    return {'status_cd': '0', 'error': {'error_cd': code, 'message': message}}


def sign_in(body):
    app_key = openssl(['pkeyutl', '-decrypt', '-inkey', PRIVATE_KEY], base64.b64decode(body['txnid']))
    password = aes(base64.b64decode(body['key']), app_key, decrypt=True).decode('utf-8')
    if DATA['users'].get(body.get('username')) != password:
        return 401, error('AUTH_FAILED', 'Invalid user name or password')
    token, sek = secrets.token_hex(16), os.urandom(32)
    SESSIONS[token] = sek
    return 200, {'status_cd': '1', 'auth_token': token, 'sek': b64(aes(sek, app_key))}


def search(query):
    found = [t for t in DATA['taxpayers'] if t['gstin'] == query.get('gstin')]
    if not found:
        return 200, {'status': '0', 'error': {'error_cd': 'TAXPAYER_NOT_FOUND',
                                              'message': 'No taxpayer has GSTIN %s' % query.get('gstin')}}
    return 200, {'status': '1', 'data': b64(json.dumps(found[0]).encode('utf-8'))}


def returns(method, path, query, body, token):
    sek = SESSIONS.get(token)
    if sek is None:
        return 401, error('AUTH_TOKEN', 'No session has this auth-token: sign in first')
    if method == 'PUT' and body.get('action') == 'RETSAVE':
        text = aes(base64.b64decode(body['data']), sek, decrypt=True)
        if not hmac.compare_digest(b64(hmac.new(sek, text, hashlib.sha256).digest()), body.get('hmac') or ''):
            return 400, error('HMAC_MISMATCH', 'The hmac does not match the data')
        RETURNS[path, body['gstin'], body['ret_period']] = json.loads(base64.b64decode(text))
        value = {'reference_id': secrets.token_hex(8)}
    elif method == 'GET':
        value = RETURNS.get((path, query.get('gstin'), query.get('ret_period')))
        if value is None:
            return 404, error('NO_DATA', 'Nothing is saved for this GSTIN and period')
    else:
        return 400, error('NOT_SUPPORTED', 'This stand-in saves (RETSAVE) and gets returns only')
    rek = os.urandom(32)
    return 200, {'status_cd': '1', 'rek': b64(aes(rek, sek)),
                 'data': b64(aes(b64(json.dumps(value).encode('utf-8')).encode('ascii'), rek))}


class Handler(BaseHTTPRequestHandler):
    protocol_version = 'HTTP/1.1'

    def read_body(self):
        if 'chunked' not in self.headers.get('Transfer-Encoding', '').lower():
            return self.rfile.read(int(self.headers.get('Content-Length') or 0))
        data = b''
        while True:
            size = int(self.rfile.readline().split(b';')[0], 16)
            if size == 0:
                while self.rfile.readline().strip():  # trailers, up to the empty line
                    pass
                return data
            data += self.rfile.read(size)
            self.rfile.readline()

    def answer(self):
        url = urlsplit(self.path)
        query = {k: v[0] for k, v in parse_qs(url.query).items()}
        try:
            body = json.loads(self.read_body() or b'{}')
            if url.path == '/authenticate' and self.command == 'POST':
                status, reply = sign_in(body)
            elif url.path == '/search' and self.command == 'GET':
                status, reply = search(query)
            elif url.path.startswith('/returns/'):
                status, reply = returns(self.command, url.path, query, body, self.headers.get('auth-token'))
            else:
                status, reply = 404, error('NOT_FOUND', 'No such call: %s %s' % (self.command, url.path))
        except (ValueError, KeyError, TypeError, subprocess.CalledProcessError) as e:
            status, reply = 400, error('BAD_REQUEST', 'The request could not be read: %r' % e)
        data = json.dumps(reply).encode('utf-8')
        self.send_response(status)
        self.send_header('Content-Type', 'application/json; charset=utf-8')
        self.send_header('Content-Length', str(len(data)))
        self.end_headers()
        self.wfile.write(data)

    do_GET = do_POST = do_PUT = answer

    def log_message(self, fmt, *args):
        sys.stderr.write('gstportal stand-in: ' + fmt % args + '\n')


if __name__ == '__main__':
    port = int(sys.argv[1] if len(sys.argv) > 1 else os.environ.get('GSTPORTAL_PORT', 8102))
    ThreadingHTTPServer(('127.0.0.1', port), Handler).serve_forever()
