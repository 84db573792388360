#!/usr/bin/env python3
"""Stand-in for the Oasis sign-in kiosk API (onlineattendance.com.au, api/v2) that OasisApiClient calls:
one address whose query parameter x names the call. Port 8706 on 127.0.0.1.

It keeps, per centre key (in memory), the bookings, children, sessions and classes the program uploads
(ExportNextWeekBookingsIntoOasisV3, SynchBookingsInOasisFromKindyManagerV3: a booking flagged deleted is
removed), answers a week's attendance from them (getAttendanceWeeklyForKM; 204 when the week is empty) and
forgets a centre's data on ResetCentreData. A call without a key is refused (401).
Test hooks (not part of the Oasis API): POST /stand-in/attendance {key, id, drop_time, pickup_time,
drop_signature, pickup_signature, attendance_status} records a sign-in/out or absence made at the kiosk;
GET /stand-in/state shows what the server holds."""
import json, sys, threading
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer
from urllib.parse import urlparse, parse_qs

PORT = 8706
lock = threading.Lock()
centres = {}


def centre(key):
    return centres.setdefault(key, {'bookings': {}, 'children': {}, 'sessions': {}, 'classes': {}, 'attendance': {}})


def week_rows(data, week):
    rows = []
    for b in data['bookings'].values():
        if str(b.get('yearWeek')) != week:
            continue
        child = data['children'].get(b.get('childId'), {})
        cls = data['classes'].get(b.get('classId'), {})
        signed = data['attendance'].get(b['id'], {})
        first, last = child.get('firstName') or '', child.get('lastName') or ''
        rows.append({'software_reference': b['id'], 'first_name': first, 'last_name': last,
                     'full_name': f'{first} {last}'.strip(), 'classroom': cls.get('name', ''),
                     'class_id': cls.get('id', ''), 'class_guid': b.get('classId', ''),
                     'attendance_date': str(b.get('date', ''))[:10].replace('-', ''),
                     'drop_time': signed.get('drop_time') or '00:00', 'pickup_time': signed.get('pickup_time') or '00:00',
                     'drop_signature': signed.get('drop_signature') or '', 'pickup_signature': signed.get('pickup_signature') or '',
                     'attendance_status': str(signed.get('attendance_status', '0' if b.get('isAbsent') else '1')),
                     'child_guid': b.get('childId', ''), 'child_id': b.get('childId', ''),
                     'session_id': b.get('sessionId', ''), 'session_guid': b.get('sessionId', ''),
                     'period_week_year': str(b.get('yearWeek', '')), 'is_new': '0'})
    return sorted(rows, key=lambda r: (r['classroom'], r['last_name'], r['first_name'], r['attendance_date']))


class Handler(BaseHTTPRequestHandler):
    protocol_version = 'HTTP/1.1'

    def log_message(self, fmt, *args):
        sys.stderr.write('oasis: ' + (fmt % args) + '\n')

    def send(self, code, body=None, text=None):
        data = text.encode() if text is not None else (b'' if body is None else json.dumps(body).encode())
        self.send_response(code)
        self.send_header('Content-Type', 'text/plain' if text is not None else 'application/json')
        self.send_header('Content-Length', str(len(data)))
        self.end_headers()
        self.wfile.write(data)

    def body(self):
        # The program streams its uploads (PushStreamContent), so they come chunked.
        if 'chunked' in (self.headers.get('Transfer-Encoding') or '').lower():
            raw = b''
            while True:
                size = int(self.rfile.readline().split(b';')[0].strip() or b'0', 16)
                if size == 0:
                    while self.rfile.readline().strip():
                        pass
                    break
                raw += self.rfile.read(size)
                self.rfile.readline()
        else:
            n = int(self.headers.get('Content-Length') or 0)
            raw = self.rfile.read(n) if n else b''
        return json.loads(raw.decode('utf-8-sig')) if raw.strip() else {}

    def route(self, method):
        url = urlparse(self.path)
        query = {k: v[0] for k, v in parse_qs(url.query).items()}
        try:
            body = self.body() if method == 'POST' else {}
        except ValueError:
            return self.send(400, text='The body is not valid JSON.')
        with lock:
            return self.dispatch(method, url.path.rstrip('/'), query, body)

    def dispatch(self, method, path, query, body):
        if path == '/stand-in/state' and method == 'GET':
            return self.send(200, centres)
        if path == '/stand-in/attendance' and method == 'POST':
            data = centres.get(body.get('key') or '')
            if data is None or body.get('id') not in data['bookings']:
                return self.send(404, text='No such booking.')
            data['attendance'].setdefault(body['id'], {}).update({k: v for k, v in body.items() if k not in ('key', 'id')})
            return self.send(200, data['attendance'][body['id']])
        x = query.get('x', '')
        key = query.get('key') if method == 'GET' else body.get('key')
        if x in ('getAttendanceWeeklyForKM', 'ResetCentreData', 'ExportNextWeekBookingsIntoOasisV3',
                 'SynchBookingsInOasisFromKindyManagerV3') and not key:
            return self.send(401, text='Invalid key.')
        if x == 'getAttendanceWeeklyForKM' and method == 'GET':
            rows = week_rows(centre(key), query.get('weekno', ''))
            return self.send(200, rows) if rows else self.send(204, text='')
        if x == 'ResetCentreData' and method == 'GET':
            centres.pop(key, None)
            return self.send(200, text='OK')
        if x in ('ExportNextWeekBookingsIntoOasisV3', 'SynchBookingsInOasisFromKindyManagerV3') and method == 'POST':
            data = centre(key)
            for part in ('children', 'sessions', 'classes'):
                for item in body.get(part) or []:
                    data[part][item.get('id') if part != 'classes' else item.get('classGuid')] = item
            received = deleted = 0
            for b in body.get('bookings') or []:
                if b.get('deleted'):
                    deleted += data['bookings'].pop(b.get('id'), None) is not None
                    data['attendance'].pop(b.get('id'), None)
                else:
                    data['bookings'][b['id']] = b
                    received += 1
            return self.send(200, text=f'{received} booking(s) received, {deleted} deleted.')
        return self.send(404, text=f'No such call: {method} x={x}')

    def do_GET(self): self.route('GET')
    def do_POST(self): self.route('POST')


if __name__ == '__main__':
    ThreadingHTTPServer(('127.0.0.1', PORT), Handler).serve_forever()
