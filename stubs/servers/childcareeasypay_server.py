#!/usr/bin/env python3
"""Stand-in for Childcare EasyPay's payments API as KindyManager.Services.PaymentGateways.
ChildcareEasyPayPaymentGateway calls it: POST /api/v1/payments, GET /api/v1/payments/{id}, with Basic
authentication (username, password) and the X-Api-Key header. Port 8709 on 127.0.0.1. It is a billing
service: a payment stays pending (unpaid) until a test's own call settles it.
Test hook (not part of the gateway's API): POST /api/v1/payments/{id}/settle {"status": "settled"|"failed"}."""
import base64, json, re, sys, threading, uuid
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer

PORT = 8709
lock = threading.Lock()
payments = {}   # id -> payment (with the account that made it)


class Handler(BaseHTTPRequestHandler):
    protocol_version = 'HTTP/1.1'

    def log_message(self, fmt, *args):
        sys.stderr.write('childcareeasypay: ' + (fmt % args) + '\n')

    def send(self, code, body=None):
        data = b'' if body is None else json.dumps(body).encode()
        self.send_response(code)
        self.send_header('Content-Type', 'application/json')
        self.send_header('Content-Length', str(len(data)))
        self.end_headers()
        self.wfile.write(data)

    def account(self):
        """The signed-in username, else None (the answer is already sent)."""
        auth = self.headers.get('Authorization', '')
        try:
            user, _, password = base64.b64decode(auth[6:]).decode().partition(':') if auth.startswith('Basic ') else ('', '', '')
        except ValueError:
            user, password = '', ''
        if not user or not password or not self.headers.get('X-Api-Key', '').strip():
            self.send(401, {'message': 'Username, password and API key are required.'})
            return None
        return user

    def do_POST(self):
        n = int(self.headers.get('Content-Length') or 0)
        raw = self.rfile.read(n) if n else b''
        path = self.path.split('?')[0].rstrip('/')
        with lock:
            user = self.account()
            if user is None:
                return
            body = json.loads(raw) if raw.strip() else {}
            if path == '/api/v1/payments':
                if not body.get('customerReference') or not body.get('amount'):
                    return self.send(400, {'message': 'customerReference and amount are required.'})
                pay = dict(body, paymentId=str(uuid.uuid4()), status='pending', account=user)
                payments[pay['paymentId']] = pay
                return self.send(201, pay)
            m = re.fullmatch(r'/api/v1/payments/([^/]+)/settle', path)
            if m and m.group(1) in payments and payments[m.group(1)]['account'] == user:
                payments[m.group(1)]['status'] = 'settled' if body.get('status', 'settled') == 'settled' else 'failed'
                return self.send(200, payments[m.group(1)])
        self.send(404, {'message': 'Not found.'})

    def do_GET(self):
        path = self.path.split('?')[0].rstrip('/')
        with lock:
            user = self.account()
            if user is None:
                return
            m = re.fullmatch(r'/api/v1/payments/([^/]+)', path)
            if m and m.group(1) in payments and payments[m.group(1)]['account'] == user:
                return self.send(200, payments[m.group(1)])
        self.send(404, {'message': 'Not found.'})


if __name__ == '__main__':
    ThreadingHTTPServer(('127.0.0.1', PORT), Handler).serve_forever()
