#!/usr/bin/env python3
"""Stand-in for the distance service that 004's GSTAPIUtility.Map.MapApiClient asks (its address is
the setting ELDABEX.maps_url). The real service can't be had here. It answers GET
?origins=...&destinations=... (places split by '|') from its own table of places below: for each
origin a row, for each destination an element with the great-circle distance in metres ("N km") and
the time it takes at 50 km/h, in the shape MapObject reads (origin_addresses, destination_addresses,
rows[].elements[] with distance, duration and status). A place not in the table gets the element
status NOT_FOUND; a request without origins or destinations gets the status INVALID_REQUEST.
Listens on 127.0.0.1; port from the first argument or MAPS_PORT, default 8103."""
import json, math, os, sys
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer
from urllib.parse import parse_qs, urlsplit

PLACES = {  # name -> (address, latitude, longitude)
    'mumbai': ('Mumbai, Maharashtra, India', 19.0760, 72.8777),
    'pune': ('Pune, Maharashtra, India', 18.5204, 73.8567),
    'delhi': ('Delhi, India', 28.6139, 77.2090),
    'ahmedabad': ('Ahmedabad, Gujarat, India', 23.0225, 72.5714),
    'bengaluru': ('Bengaluru, Karnataka, India', 12.9716, 77.5946),
    'chennai': ('Chennai, Tamil Nadu, India', 13.0827, 80.2707),
    'hyderabad': ('Hyderabad, Telangana, India', 17.3850, 78.4867),
    'kolkata': ('Kolkata, West Bengal, India', 22.5726, 88.3639),
}
SPEED = 50 / 3.6  # metres a second


def place(name):
    return PLACES.get(name.strip().lower())


def element(a, b):
    if a is None or b is None:
        return {'status': 'NOT_FOUND'}
    lat1, lon1, lat2, lon2 = map(math.radians, (a[1], a[2], b[1], b[2]))
    h = math.sin((lat2 - lat1) / 2) ** 2 + math.cos(lat1) * math.cos(lat2) * math.sin((lon2 - lon1) / 2) ** 2
    metres = round(2 * 6371000 * math.asin(math.sqrt(h)))
    seconds = round(metres / SPEED)
    return {'status': 'OK', 'distance': {'text': '%d km' % round(metres / 1000), 'value': metres},
            'duration': {'text': '%d h %d min' % divmod(round(seconds / 60), 60), 'value': seconds}}


class Handler(BaseHTTPRequestHandler):
    def do_GET(self):
        query = parse_qs(urlsplit(self.path).query)
        origins, destinations = (query.get(k, [''])[0].split('|') for k in ('origins', 'destinations'))
        if not origins[0] or not destinations[0]:
            reply = {'status': 'INVALID_REQUEST', 'origin_addresses': [], 'destination_addresses': [], 'rows': []}
        else:
            reply = {'status': 'OK',
                     'origin_addresses': [(place(n) or (n,))[0] for n in origins],
                     'destination_addresses': [(place(n) or (n,))[0] for n in destinations],
                     'rows': [{'elements': [element(place(a), place(b)) for b in destinations]} for a in origins]}
        data = json.dumps(reply).encode('utf-8')
        self.send_response(200)
        self.send_header('Content-Type', 'application/json; charset=utf-8')
        self.send_header('Content-Length', str(len(data)))
        self.end_headers()
        self.wfile.write(data)

    def log_message(self, fmt, *args):
        sys.stderr.write('maps stand-in: ' + fmt % args + '\n')


if __name__ == '__main__':
    port = int(sys.argv[1] if len(sys.argv) > 1 else os.environ.get('MAPS_PORT', 8103))
    ThreadingHTTPServer(('127.0.0.1', port), Handler).serve_forever()
