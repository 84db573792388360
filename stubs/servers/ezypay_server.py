#!/usr/bin/env python3
"""Stand-in for EzyPay's identity and billing API as KindyManager.Services.PaymentGateways.
EzyPayPaymentGatewayService calls it: POST /token (password grant), POST /v2/billing/invoices,
GET /v2/billing/invoices/{id}, POST /v2/billing/reports/outstanding (PDF or CSV of the unpaid invoices),
POST /v2/billing/reports/settlement (PDF or CSV of the invoices paid in a date range).
Port 8708 on 127.0.0.1. Calls need the bearer token and the merchant header. It is a billing service: an
invoice stays PROCESSING (unpaid) until a test's own call settles it.
Test hook (not part of EzyPay's API): POST /v2/billing/invoices/{id}/settle {"paid": true|false}."""
import csv, datetime, io, json, re, sys, threading, uuid
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer
from urllib.parse import parse_qs

PORT = 8708
lock = threading.Lock()
tokens = {}     # access token -> username
invoices = {}   # id -> invoice (with its merchant)
FILTERS = {'PAST_DUE', 'FAILED_PAYMENTS', 'PROCESSING'}
SORTS = {'CUSTOMER_NAME': lambda i: i['customerId'], 'AMOUNT': lambda i: -i['amount']['value'],
         'DAYS_OUTSTANDING': lambda i: -i['daysOutstanding']}


def pdf(lines):
    """A one-page PDF showing the given text lines (Helvetica 9pt)."""
    esc = lambda s: s.replace('\\', '\\\\').replace('(', '\\(').replace(')', '\\)')
    text = 'BT /F1 9 Tf 40 800 Td 12 TL ' + ' '.join(f'({esc(l)}) Tj T*' for l in lines) + ' ET'
    objs = ['<< /Type /Catalog /Pages 2 0 R >>', '<< /Type /Pages /Kids [3 0 R] /Count 1 >>',
            '<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Resources << /Font << /F1 4 0 R >> >> /Contents 5 0 R >>',
            '<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica >>',
            f'<< /Length {len(text)} >>\nstream\n{text}\nendstream']
    out, offsets = '%PDF-1.4\n', []
    for i, o in enumerate(objs, 1):
        offsets.append(len(out.encode('latin-1')))
        out += f'{i} 0 obj\n{o}\nendobj\n'
    xref = len(out.encode('latin-1'))
    out += f'xref\n0 {len(objs) + 1}\n0000000000 65535 f \n' + ''.join(f'{o:010d} 00000 n \n' for o in offsets)
    out += f'trailer\n<< /Size {len(objs) + 1} /Root 1 0 R >>\nstartxref\n{xref}\n%%EOF\n'
    return out.encode('latin-1', 'replace')


class Handler(BaseHTTPRequestHandler):
    protocol_version = 'HTTP/1.1'

    def log_message(self, fmt, *args):
        sys.stderr.write('ezypay: ' + (fmt % args) + '\n')

    def send(self, code, body=None, ctype='application/json'):
        data = body if isinstance(body, bytes) else (b'' if body is None else json.dumps(body).encode())
        self.send_response(code)
        self.send_header('Content-Type', ctype)
        self.send_header('Content-Length', str(len(data)))
        self.end_headers()
        self.wfile.write(data)

    def read(self):
        n = int(self.headers.get('Content-Length') or 0)
        return self.rfile.read(n) if n else b''

    def merchant(self):
        """The merchant of a signed-in call, else None (the answer is already sent)."""
        auth = self.headers.get('Authorization', '')
        if not auth.startswith('Bearer ') or auth[7:] not in tokens:
            self.send(401, {'code': 'UNAUTHORIZED', 'message': 'A valid access token is required.'})
            return None
        merchant = self.headers.get('merchant', '').strip()
        if not merchant:
            self.send(400, {'code': 'MERCHANT_REQUIRED', 'message': 'The merchant header is required.'})
            return None
        return merchant

    def do_POST(self):
        raw = self.read()
        path = self.path.split('?')[0].rstrip('/')
        with lock:
            if path == '/token':
                form = {k: v[0] for k, v in parse_qs(raw.decode()).items()}
                if form.get('grant_type') != 'password' or not all(form.get(k) for k in ('client_id', 'client_secret', 'username', 'password')):
                    return self.send(400, {'error': 'invalid_grant'})
                token = uuid.uuid4().hex
                tokens[token] = form['username']
                return self.send(200, {'access_token': token, 'token_type': 'Bearer', 'expires_in': 3600})
            merchant = self.merchant()
            if merchant is None:
                return
            body = json.loads(raw) if raw.strip() else {}
            if path == '/v2/billing/invoices':
                if not body.get('customerId') or not (body.get('amount') or {}).get('value'):
                    return self.send(400, {'code': 'INVALID_INVOICE', 'message': 'customerId and amount are required.'})
                inv = dict(body, id=str(uuid.uuid4()), status='PROCESSING', merchant=merchant)
                invoices[inv['id']] = inv
                return self.send(201, inv)
            m = re.fullmatch(r'/v2/billing/invoices/([^/]+)/settle', path)
            if m and m.group(1) in invoices and invoices[m.group(1)]['merchant'] == merchant:
                invoices[m.group(1)]['status'] = 'PAID' if body.get('paid') else 'FAILED'
                invoices[m.group(1)]['settledOn'] = datetime.date.today().isoformat() if body.get('paid') else None
                return self.send(200, invoices[m.group(1)])
            if path == '/v2/billing/reports/outstanding':
                return self.report(merchant, body)
            if path == '/v2/billing/reports/settlement':
                return self.settlement(merchant, body)
        self.send(404, {'code': 'NOT_FOUND', 'message': 'Not found.'})

    def do_GET(self):
        path = self.path.split('?')[0].rstrip('/')
        with lock:
            merchant = self.merchant()
            if merchant is None:
                return
            m = re.fullmatch(r'/v2/billing/invoices/([^/]+)', path)
            if m and m.group(1) in invoices and invoices[m.group(1)]['merchant'] == merchant:
                return self.send(200, invoices[m.group(1)])
        self.send(404, {'code': 'NOT_FOUND', 'message': 'Not found.'})

    def report(self, merchant, body):
        fmt, sort, filters = body.get('reportFormat'), body.get('sortField'), set(body.get('reportFilters') or [])
        days = body.get('daysOutstanding') or 'ALL'
        if fmt not in ('PDF', 'CSV') or sort not in SORTS or not filters or not filters <= FILTERS or not (days == 'ALL' or days.isdigit()):
            return self.send(400, {'code': 'INVALID_REPORT_OPTIONS', 'message': 'Invalid report options.'})
        today = datetime.date.today()
        rows = []
        for inv in invoices.values():
            if inv['merchant'] != merchant or inv['status'] == 'PAID':
                continue
            due = datetime.date.fromisoformat(inv.get('scheduledPaymentDate') or today.isoformat())
            inv['daysOutstanding'] = max((today - due).days, 0)
            kind = {'FAILED_PAYMENTS'} if inv['status'] == 'FAILED' else {'PROCESSING'} | ({'PAST_DUE'} if due < today else set())
            if kind & filters and (days == 'ALL' or inv['daysOutstanding'] >= int(days)):
                rows.append(inv)
        rows.sort(key=SORTS[sort])
        header = ['Customer', 'Reference', 'Due date', 'Days outstanding', 'Amount', 'Status']
        table = [[r['customerId'], r.get('reference') or '', r.get('scheduledPaymentDate') or '', str(r['daysOutstanding']),
                  f"{r['amount']['value']:.2f}", r['status']] for r in rows]
        if fmt == 'CSV':
            out = io.StringIO()
            csv.writer(out).writerows([header] + table)
            return self.send(200, out.getvalue().encode(), 'text/csv')
        lines = ['Outstanding Collections Report', f'Generated {today.isoformat()}', ''] + [' | '.join(r) for r in [header] + table]
        return self.send(200, pdf(lines), 'application/pdf')

    def settlement(self, merchant, body):
        """The paid invoices whose settlement date is in fromDate..toDate (yyyy-MM-dd), as PDF or CSV."""
        fmt, first, last = body.get('reportFormat'), body.get('fromDate') or '', body.get('toDate') or ''
        if fmt not in ('PDF', 'CSV') or not re.fullmatch(r'\d{4}-\d{2}-\d{2}', first) or not re.fullmatch(r'\d{4}-\d{2}-\d{2}', last) or last < first:
            return self.send(400, {'code': 'INVALID_REPORT_OPTIONS', 'message': 'Invalid report options.'})
        rows = sorted((i for i in invoices.values() if i['merchant'] == merchant and i['status'] == 'PAID'
                       and first <= (i.get('settledOn') or '') <= last), key=lambda i: (i['settledOn'], i['customerId']))
        header = ['Settled', 'Customer', 'Reference', 'Amount']
        table = [[r['settledOn'], r['customerId'], r.get('reference') or '', f"{r['amount']['value']:.2f}"] for r in rows]
        total = ['', '', 'Total', f"{sum(r['amount']['value'] for r in rows):.2f}"]
        if fmt == 'CSV':
            out = io.StringIO()
            csv.writer(out).writerows([header] + table + [total])
            return self.send(200, out.getvalue().encode(), 'text/csv')
        lines = ['Settlement Report', f'{first} to {last}', ''] + [' | '.join(r) for r in [header] + table + [total]]
        return self.send(200, pdf(lines), 'application/pdf')


if __name__ == '__main__':
    ThreadingHTTPServer(('127.0.0.1', PORT), Handler).serve_forever()
