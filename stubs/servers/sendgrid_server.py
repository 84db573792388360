#!/usr/bin/env python3
"""Stand-in for SendGrid's v3 mail/send call (KindyManager.Services.EmailServices.SendGridMailService).
Port 8707 on 127.0.0.1. It checks the API key header and the message's required parts the way SendGrid does
(400 with an errors list, 401 without a key), keeps each accepted message and answers 202.
Test hook (not part of SendGrid's API): GET /stand-in/messages lists what it kept."""
import json, sys, threading
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer

PORT = 8707
lock = threading.Lock()
messages = []


class Handler(BaseHTTPRequestHandler):
    protocol_version = 'HTTP/1.1'

    def log_message(self, fmt, *args):
        sys.stderr.write('sendgrid: ' + (fmt % args) + '\n')

    def send(self, code, body=None):
        data = b'' if body is None else json.dumps(body).encode()
        self.send_response(code)
        self.send_header('Content-Type', 'application/json')
        self.send_header('Content-Length', str(len(data)))
        self.end_headers()
        self.wfile.write(data)

    def do_GET(self):
        if self.path.rstrip('/') == '/stand-in/messages':
            with lock:
                return self.send(200, messages)
        self.send(404, {'errors': [{'message': 'not found'}]})

    def do_POST(self):
        n = int(self.headers.get('Content-Length') or 0)
        raw = self.rfile.read(n)
        if self.path.rstrip('/') != '/v3/mail/send':
            return self.send(404, {'errors': [{'message': 'not found'}]})
        auth = self.headers.get('Authorization', '')
        if not auth.startswith('Bearer ') or not auth[7:].strip():
            return self.send(401, {'errors': [{'field': None, 'message': 'authorization required'}]})
        try:
            mail = json.loads(raw)
        except ValueError:
            return self.send(400, {'errors': [{'field': None, 'message': 'Bad Request'}]})
        errors = []
        pers = mail.get('personalizations') or []
        if not pers or not all(p.get('to') for p in pers):
            errors.append({'field': 'personalizations.0.to', 'message': 'The to array is required for all personalization objects.'})
        if not (mail.get('from') or {}).get('email'):
            errors.append({'field': 'from.email', 'message': 'The from email does not contain a valid address.'})
        if not mail.get('subject'):
            errors.append({'field': 'subject', 'message': 'The subject is required.'})
        if not mail.get('content'):
            errors.append({'field': 'content', 'message': 'Unless a valid template_id is provided, the content parameter is required.'})
        if errors:
            return self.send(400, {'errors': errors})
        with lock:
            messages.append(mail)
        self.send(202)


if __name__ == '__main__':
    ThreadingHTTPServer(('127.0.0.1', PORT), Handler).serve_forever()
