#!/usr/bin/env python3
"""Stand-in for the program maker's admin server (AdminApiClient, KmApi.OnlineBookingsManager): the centre
details the program uploads at start-up, the centre's licence answers, broadcast messages, the KindyHub upload,
the kiosk calls, online bookings and the centre's billing details. One server answers every admin address
(admin, centre portal, service, kiosk, kiosk-admin, childcare). Port 8701 on 127.0.0.1.

It keeps what it is sent (in memory). As a licence server it always refuses: no kiosk type or key, support
expired (yesterday), no kiosk expiry, online bookings off, and kiosk sign-in refused. The CCS hourly rate caps
are the published caps per financial year, held as the server's own data.
Test hooks (not part of the maker's API): POST /api/v2/centres/{id}/messages adds a broadcast message,
GET /stand-in/state shows what the server holds."""
import datetime, json, re, sys, threading, uuid
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer
from urllib.parse import urlparse, parse_qs

PORT = 8701
lock = threading.Lock()
state = {'centres': {}, 'payment_details': {}, 'messages': {}, 'uploads': [], 'online': {}}
RATE_CAPS = [  # financial year, non-school-age cap, school-age cap (published CCS hourly rate caps)
    ('2018-2019', 11.77, 10.29), ('2019-2020', 11.98, 10.47), ('2020-2021', 12.20, 10.67),
    ('2021-2022', 12.31, 10.77), ('2022-2023', 12.74, 11.15), ('2023-2024', 13.73, 12.02),
    ('2024-2025', 14.29, 12.51), ('2025-2026', 14.63, 12.81)]


class Handler(BaseHTTPRequestHandler):
    protocol_version = 'HTTP/1.1'

    def log_message(self, fmt, *args):
        sys.stderr.write('admin: ' + (fmt % args) + '\n')

    def send(self, code, body=None):
        data = b'' if body is None else json.dumps(body).encode()
        self.send_response(code)
        self.send_header('Content-Type', 'application/json')
        self.send_header('Content-Length', str(len(data)))
        self.end_headers()
        self.wfile.write(data)

    def body(self):
        n = int(self.headers.get('Content-Length') or 0)
        raw = self.rfile.read(n) if n else b''
        return json.loads(raw) if raw.strip() else None

    def route(self, method):
        url = urlparse(self.path)
        path, query = url.path.rstrip('/'), parse_qs(url.query)
        body = self.body() if method in ('POST', 'PUT', 'PATCH') else None
        with lock:
            return self.dispatch(method, path, query, body)

    def dispatch(self, method, path, query, body):
        if path == '/stand-in/state' and method == 'GET':
            return self.send(200, state)
        if path == '/api/v2/centres' and method == 'POST':
            if not body or not body.get('id'):
                return self.send(400, {'message': 'The centre id is required.'})
            state['centres'][body['id']] = body
            return self.send(200, {'id': body['id']})
        m = re.fullmatch(r'/api/v2/centres/([^/]+)', path)
        if m and method == 'GET':
            return self.send(200, centre_answer(m.group(1)))
        m = re.fullmatch(r'/api/v2/centres/([^/]+)/messages', path)
        if m and method == 'GET':
            since = int((query.get('since') or ['0'])[0] or 0)
            return self.send(200, [x for x in state['messages'].get(m.group(1), []) if x['timestamp'] > since])
        if m and method == 'POST':
            msg = {'timestamp': int(body.get('timestamp') or datetime.datetime.now().timestamp()),
                   'title': body.get('title', ''), 'content': body.get('content', '')}
            state['messages'].setdefault(m.group(1), []).append(msg)
            return self.send(200, msg)
        m = re.fullmatch(r'/api/v2/centres/([^/]+)/payment-details', path)
        if m and method == 'PUT':
            state['payment_details'][m.group(1)] = body or {}
            return self.send(200, {})
        if path == '/api/v2/integration/uploads' and method == 'POST':
            upload_id = str(uuid.uuid4())
            state['uploads'].append({'uploadId': upload_id, 'payload': body})
            return self.send(200, {'uploadId': upload_id, 'hasError': False, 'errorMessage': None})
        if path == '/api/v2/kiosk/auth':
            return self.send(403, {'message': 'The kiosk is not activated for this centre.'})
        if path.startswith('/api/v2/kiosk/'):
            return self.send(401, {'message': 'Not signed in to the kiosk.'})
        m = re.fullmatch(r'/api/v2/online-bookings/([^/]+)(/.*)?', path)
        if m:
            centre, rest = m.group(1), m.group(2) or ''
            online = state['online'].setdefault(centre, {})
            if rest == '' and method == 'DELETE':
                state['online'][centre] = {}
                return self.send(200, {'message': 'Online booking data has been cleared.'})
            if rest == '/logo' and method == 'DELETE':
                online.pop('logo', None)
                return self.send(200, {})
            if rest == '/logo' and method == 'PUT':
                online['logo'] = (body or {}).get('image')
                return self.send(200, {})
            if rest in ('/requests', '/sync'):
                return self.send(403, {'message': 'Online bookings are not enabled for this centre.'})
        return self.send(404, {'message': f'No such call: {method} {path}'})

    def do_GET(self): self.route('GET')
    def do_POST(self): self.route('POST')
    def do_PUT(self): self.route('PUT')
    def do_PATCH(self): self.route('PATCH')
    def do_DELETE(self): self.route('DELETE')


def centre_answer(centre_id):
    """The licence answers always refuse; the billing details are what the program sent."""
    payment = state['payment_details'].get(centre_id, {})
    yesterday = (datetime.date.today() - datetime.timedelta(days=1)).isoformat()
    return {'centre': {'id': centre_id, 'kioskType': None, 'kmKioskKey': None,
                       'paymentGatewayCustomerId': payment.get('customerId'),
                       'paymentGatewayReference': payment.get('reference'),
                       'kioskExpiryDate': None, 'kioskExpiryDateWithGracePeriod': None,
                       'supportExpiryDate': yesterday, 'onlineBookingsEnabled': False},
            'ccsHourlyRateCap': [{'financialYear': y, 'nonSchoolAgeCap': n, 'schoolAgeCap': s} for y, n, s in RATE_CAPS]}


if __name__ == '__main__':
    ThreadingHTTPServer(('127.0.0.1', PORT), Handler).serve_forever()
