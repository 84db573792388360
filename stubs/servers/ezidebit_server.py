#!/usr/bin/env python3
"""Stand-in for the EziDebit v3.5 payment service (SOAP 1.1, document/literal, wrapped; namespace
https://px.ezidebit.com.au/) on 127.0.0.1:8705, paths /v3-5/nonpci and /v3-5/pci. It keeps the
customers, their bank account or card, and the payments it is sent, per digital key, and answers
from them. It is a billing service: a payment stays pending (status P) until a test settles it by
POSTing {"PaymentReference": ..., "Status": "S" (paid) or "F"/"D" (failed, dishonoured)} as JSON to
/test/settle; nothing else ever settles one."""
import datetime, itertools, json, threading
import xml.etree.ElementTree as ET
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer

NS = 'https://px.ezidebit.com.au/'
SOAP = 'http://schemas.xmlsoap.org/soap/envelope/'
lock = threading.Lock()
ids = itertools.count(100001)
customers = {}   # (digital key, EziDebit customer id) -> customer
payments = {}    # (digital key, payment reference) -> payment


class EziError(Exception):
    def __init__(self, code, message):
        super().__init__(message)
        self.code = code


def local(tag):
    return tag.rsplit('}', 1)[-1]


def find_customer(key, req):
    cid, ref = req.get('EziDebitCustomerID') or req.get('EzidebitCustomerID'), req.get('YourSystemReference')
    for (k, i), c in customers.items():
        if k == key and ((cid and i == cid) or (not cid and ref and c['YourSystemReference'] == ref)):
            return c
    raise EziError(100, 'Customer not found')


CUSTOMER_FIELDS = ('YourGeneralReference', 'LastName', 'FirstName', 'AddressLine1', 'AddressLine2', 'AddressSuburb',
                   'AddressState', 'AddressPostCode', 'EmailAddress', 'MobilePhoneNumber', 'SmsPaymentReminder',
                   'SmsFailedNotification', 'SmsExpiredCard')


def AddCustomer(key, req):
    if any(c['YourSystemReference'] == req.get('YourSystemReference') for (k, _), c in customers.items() if k == key):
        raise EziError(1, 'A customer with this YourSystemReference already exists')
    cid = str(next(ids))
    customers[(key, cid)] = dict({f: req.get(f) for f in CUSTOMER_FIELDS}, EzidebitCustomerID=cid,
                                 YourSystemReference=req.get('YourSystemReference'),
                                 ContractStartDate=req.get('ContractStartDate'), StatusCode='A')
    return {'CustomerRef': cid}


def EditCustomerDetails(key, req):
    c = find_customer(key, req)
    c.update({f: req[f] for f in CUSTOMER_FIELDS if req.get(f) is not None})
    if req.get('NewYourSystemReference'):
        c['YourSystemReference'] = req['NewYourSystemReference']
    return 'S'


def GetCustomerDetails(key, req):
    c = find_customer(key, req)
    return {'EzidebitCustomerID': c['EzidebitCustomerID']}


def EditCustomerBankAccount(key, req):
    c = find_customer(key, req)
    c['Account'] = {'Type': 'BankAccount', 'Name': req.get('BankAccountName'), 'BSB': req.get('BankAccountBSB'),
                    'Number': req.get('BankAccountNumber')}
    return 'S'


def EditCustomerCreditCard(key, req):
    c = find_customer(key, req)
    c['Account'] = {'Type': 'CreditCard', 'Name': req.get('NameOnCreditCard'),
                    'Number': (req.get('CreditCardNumber') or '')[-4:]}
    return 'S'


def AddPayment(key, req):
    c = find_customer(key, req)
    ref = req.get('PaymentReference')
    if not ref:
        raise EziError(1, 'PaymentReference is required')
    if (key, ref) in payments:
        raise EziError(1, 'A payment with this PaymentReference already exists')
    payments[(key, ref)] = {'PaymentReference': ref, 'EzidebitCustomerID': c['EzidebitCustomerID'],
                            'DebitDate': req.get('DebitDate'), 'Cents': int(req.get('PaymentAmountInCents') or 0),
                            'PaymentStatus': 'P'}
    return 'S'


def payment(key, req):
    p = payments.get((key, req.get('PaymentReference')))
    if p is None:
        raise EziError(1, 'Payment not found')
    return p


def GetPaymentStatus(key, req):
    return payment(key, req)['PaymentStatus']


def GetPaymentDetail(key, req):
    p = payment(key, req)
    return {'PaymentReference': p['PaymentReference'], 'PaymentAmount': '%.2f' % (p['Cents'] / 100),
            'PaymentStatus': p['PaymentStatus']}


OPERATIONS = {f.__name__: f for f in (AddCustomer, EditCustomerDetails, GetCustomerDetails, EditCustomerBankAccount,
                                      EditCustomerCreditCard, AddPayment, GetPaymentStatus, GetPaymentDetail)}


def element(parent, name, value):
    el = ET.SubElement(parent, '{%s}%s' % (NS, name))
    if isinstance(value, dict):
        for k, v in value.items():
            if v is not None:
                element(el, k, v)
    elif value is not None:
        el.text = str(value)
    return el


class Handler(BaseHTTPRequestHandler):
    def do_POST(self):
        body = self.rfile.read(int(self.headers.get('Content-Length') or 0))
        if self.path == '/test/settle':
            return self.settle(json.loads(body or b'{}'))
        try:
            request = next(iter(ET.fromstring(body).find('{%s}Body' % SOAP)))
            operation = local(request.tag)
            if operation not in OPERATIONS:
                return self.fault('Unknown operation %s' % operation)
            req = {local(k.tag): k.text for k in request}
        except Exception as e:
            return self.fault('%s: %s' % (type(e).__name__, e))
        with lock:
            try:
                if not req.get('DigitalKey'):
                    raise EziError(901, 'Invalid DigitalKey')
                data, code, message = OPERATIONS[operation](req['DigitalKey'], req), 0, ''
            except EziError as e:
                data, code, message = None, e.code, str(e)
        out = ET.Element('{%s}Envelope' % SOAP)
        response = element(ET.SubElement(out, '{%s}Body' % SOAP), operation + 'Response', None)
        element(response, operation + 'Result', {'Data': data, 'Error': code, 'ErrorMessage': message})
        self.send(200, 'text/xml; charset=utf-8', ET.tostring(out, encoding='utf-8', xml_declaration=True))

    def settle(self, req):
        with lock:
            found = [p for (k, ref), p in payments.items() if ref == req.get('PaymentReference')]
            for p in found:
                p['PaymentStatus'] = req.get('Status') or 'S'
        self.send(200 if found else 404, 'application/json', json.dumps({'settled': len(found)}).encode())

    def fault(self, text):
        xml = ('<?xml version="1.0" encoding="utf-8"?><soap:Envelope xmlns:soap="%s"><soap:Body><soap:Fault>'
               '<faultcode>soap:Client</faultcode><faultstring>%s</faultstring></soap:Fault></soap:Body>'
               '</soap:Envelope>' % (SOAP, text.replace('&', '&amp;').replace('<', '&lt;')))
        self.send(500, 'text/xml; charset=utf-8', xml.encode())

    def send(self, status, ctype, data):
        self.send_response(status)
        self.send_header('Content-Type', ctype)
        self.send_header('Content-Length', str(len(data)))
        self.end_headers()
        self.wfile.write(data)

    def log_message(self, fmt, *args):
        print('ezidebit: ' + fmt % args, flush=True)


if __name__ == '__main__':
    ET.register_namespace('soap', SOAP)
    ET.register_namespace('', NS)
    ThreadingHTTPServer(('127.0.0.1', 8705), Handler).serve_forever()
