#!/usr/bin/env python3
"""Stand-in for the government's CCMS v2 services (the JSON calls of CCSServiceProxy.CCMS.CCMSApiClient:
POST /ccms/v2/{service}/{operation}, HTTP basic sign-in) on 127.0.0.1:8704. It keeps the IS case claims
it is sent and answers the queries from them; every claim created or cancelled leaves a message for
RetrieveMessages, and every claim created is paid in a remittance line (its hours at IS_HOURLY_RATE).
IS cases are made outside the program (by an inclusion agency): a test or a try adds one for a service
and child by POSTing the case (or a list of them) as JSON, in the shape QueryISCases answers plus its
ApprovalId (the service), to /standin/iscases (no sign-in). IS cases, innovative solutions claims and
remittances are answered from what it holds."""
import base64, datetime, itertools, json, threading
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer

lock = threading.Lock()
ids = itertools.count(1)
claims = {}       # ISCaseClaimId -> claim
messages = []
cases = {}        # ISCaseId -> case (added through /standin/iscases)
payments = []     # remittance lines
IS_HOURLY_RATE = 23.44


def now():
    return datetime.datetime.now().replace(microsecond=0).isoformat()


def note(approval, source, source_id, kind, comments):
    messages.append({'ApprovalId': approval, 'MessageId': 'M%08d' % next(ids), 'Generated': now(), 'Source': source,
                     'SourceId': source_id, 'Type': kind, 'DateOfEffect': now(), 'Comments': comments})


def page(req, rows):
    size = int(req.get('PageSize') or 100)
    number = int(req.get('PageNumber') or 1)
    return rows[(number - 1) * size:number * size], 'true' if number * size >= len(rows) else 'false'


def same_day(a, b):
    return (a or '')[:10] == (b or '')[:10]


def Ping(req):
    return {'PingRequest': now(), 'SourceSystemCode': req.get('SourceSystemCode'), 'ApprovalId': req.get('ApprovalId')}


def RetrieveMessages(req):
    rows = [m for m in messages if (not req.get('ApprovalId') or m['ApprovalId'] == req['ApprovalId'])
            and (not req.get('StartDate') or m['Generated'] >= req['StartDate'][:19])
            and (not req.get('EndDate') or m['Generated'][:10] <= req['EndDate'][:10])]
    return {'ReturnMessage': 'OK', 'ListOfMessages': {'Message': rows[:int(req.get('PageSize') or 100)]}}


def CreateISCaseClaim(req):
    new = req.get('NewISCaseClaim') or {}
    claim_id = 'C%08d' % next(ids)
    claims[claim_id] = {'ApprovalId': new.get('ApprovalId') or req.get('ApprovalId'), 'ISCaseId': new.get('ISCaseId'),
                        'ISCaseClaimId': claim_id,
                        'ServiceProviderISCaseClaimReference': new.get('ServiceProviderISCaseClaimReference'),
                        'WeekEnding': new.get('WeekEnding'), 'ISPaymentType': new.get('ISPaymentType'),
                        'ServiceProvision': new.get('ServiceProvision'), 'HoursClaimed': new.get('HoursClaimed'),
                        'HoursPaid': '000:00', 'GSTExclusiveAmount': 0, 'ISCaseClaimStatus': 'Submitted',
                        'CreateDate': now()}
    hours, _, minutes = (new.get('HoursClaimed') or '0').partition(':')
    amount = round((int(hours or 0) + int(minutes or 0) / 60) * IS_HOURLY_RATE, 2)
    payments.append({'PaymentLineItemId': 'P%08d' % next(ids), 'ClearingNumber': 'C' + now()[:10].replace('-', ''),
                     'PayeeId': 'PAYEE', 'ApprovalId': claims[claim_id]['ApprovalId'], 'CaseId': new.get('ISCaseId'),
                     'CaseClaimId': claim_id, 'DatePaid': now()[:10], 'FinancialYear': now()[:4], 'PaymentType': 'ISS',
                     'RemittanceDescription': 'IS case claim %s' % claim_id, 'ProcessingDate': now()[:10],
                     'GSTExclusiveAmount': amount, 'GSTInclusiveAmount': amount, 'PaymentOrRefund': 'Payment', 'OffsetIndicator': 'N'})
    note(claims[claim_id]['ApprovalId'], 'ISCaseClaim', claim_id, 'IS Case Claim Created', 'IS case claim created')
    return {'ReturnCode': 0, 'ReturnMessage': 'OK', 'ISCaseClaimId': claim_id}


def QueryISCaseClaim(req):
    rows = [c for c in claims.values()
            if all(not req.get(k) or c[k] == req[k] for k in ('ISCaseId', 'ISCaseClaimId', 'ISCaseClaimStatus'))
            and (not req.get('WeekEnding') or same_day(c['WeekEnding'], req['WeekEnding']))]
    chunk, last = page(req, rows)
    return {'ReturnMessage': 'OK', 'LastPage': last, 'ListOfISCaseClaims': {'ISCaseClaim': chunk}}


def CancelISCaseClaim(req):
    c = req.get('ISCaseClaimCancellation') or {}
    claim = claims.get(c.get('ISCaseClaimId'))
    if claim is None or claim['ISCaseId'] != c.get('ISCaseId'):
        return {'ReturnCode': 1, 'ReturnMessage': 'IS case claim not found'}
    claim.update(ISCaseClaimStatus='Cancelled', CancelDate=now())
    note(claim['ApprovalId'], 'ISCaseClaim', claim['ISCaseClaimId'], 'IS Case Claim Cancelled', 'IS case claim cancelled')
    return {'ReturnCode': 0, 'ReturnMessage': 'OK'}


def QueryISInnovativeSolutionsCaseClaim(req):
    return {'ReturnMessage': 'OK', 'LastPage': 'true', 'ListOfISInnovativeSolutionsCaseClaims': []}


def QueryISCases(req):
    return {'ReturnMessage': 'OK', 'ListOfISCases': [c for c in cases.values()
                                                     if not req.get('ApprovalId') or c.get('ApprovalId') == req['ApprovalId']]}


def QueryRemittance(req):
    rows = [p for p in payments
            if all(not req.get(k) or p[k] == req[k] for k in ('ApprovalId', 'ClearingNumber'))
            and (not req.get('DatePaidFrom') or p['DatePaid'] >= req['DatePaidFrom'][:10])
            and (not req.get('DatePaidTo') or p['DatePaid'] <= req['DatePaidTo'][:10])]
    chunk, last = page(req, rows)
    return {'ReturnMessage': 'OK', 'LastPage': last, 'ListOfPayments': chunk}


OPERATIONS = {f.__name__: f for f in (Ping, RetrieveMessages, CreateISCaseClaim, QueryISCaseClaim, CancelISCaseClaim,
                                      QueryISInnovativeSolutionsCaseClaim, QueryISCases, QueryRemittance)}


class Handler(BaseHTTPRequestHandler):
    def do_POST(self):
        body = self.rfile.read(int(self.headers.get('Content-Length') or 0))
        parts = self.path.strip('/').split('/')
        if parts == ['standin', 'iscases']:
            added = json.loads(body)
            with lock:
                cases.update((c['ISCaseId'], c) for c in (added if isinstance(added, list) else [added]))
            return self.answer(204, None)
        if len(parts) != 4 or parts[:2] != ['ccms', 'v2'] or parts[3] not in OPERATIONS:
            return self.answer(404, {'message': 'Unknown operation %s' % self.path})
        auth = self.headers.get('Authorization') or ''
        try:
            user, _, password = base64.b64decode(auth.split(' ', 1)[1]).decode().partition(':')
        except Exception:
            user = password = ''
        if not auth.startswith('Basic ') or not user or not password:
            return self.answer(401, {'message': 'The CCMS user name and password are required'})
        with lock:
            self.answer(200, OPERATIONS[parts[3]](json.loads(body or b'{}') or {}))

    def answer(self, status, obj):
        data = b'' if obj is None else json.dumps(obj).encode()
        self.send_response(status)
        self.send_header('Content-Type', 'application/json')
        self.send_header('Content-Length', str(len(data)))
        self.end_headers()
        self.wfile.write(data)

    def log_message(self, fmt, *args):
        print('ccmsv2: ' + fmt % args, flush=True)


if __name__ == '__main__':
    ThreadingHTTPServer(('127.0.0.1', 8704), Handler).serve_forever()
