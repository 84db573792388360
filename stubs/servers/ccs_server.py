#!/usr/bin/env python3
"""Stand-in for PRODA (device activation, device key refresh, access tokens) and for the government
CCS REST API that the C# library VALLANOR.CCS.Client calls. Listens on 127.0.0.1:8702 (Python 3
standard library only).

It keeps in memory what it is sent and answers from it:
- PRODA: a device is activated with its organisation, name, one-time activation code and RSA public
  key (JWK); a token request must carry a JWT signed (RS256) by the device's current key; a key
  refresh must carry such a token. Activation codes are single use.
- CCS REST (/rest/ccs/<version>/...): every call needs a token issued here. Enrolments, session
  reports (single, $batch, withdrawal by PATCH), child wellbeing certificates and determinations,
  personnel (with their documents), alternative payment arrangements, fee reductions, documents and
  the vacancies and details a service publishes (services/vacancies, services/details) are kept as sent; the
  service's own side is worked out from them: each confirmed enrolment has an entitlement, each
  session report that stands (not withdrawn) a session subsidy, each week of subsidies a payment;
  notifications record what happened. Lists answer as {"d":{"results":[...]}}, with navigation lists
  as {"results":[...]}; $filter (eq/ge/le/... joined by and), $top and $skip as OData has them
  ($skip rows are passed over, then at most $top rows are given).
- The government's own records (providers, services, personnel, debts, correspondence) start from SEED below and
  can be added to with POST /standin/<collection> (a JSON object or list).
"""
import base64, hashlib, http.client, json, re, secrets, threading
from datetime import date, datetime, timedelta, timezone
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer
from urllib.parse import unquote

PORT = 8702
# The stand-in's assessment of every confirmed enrolment (the family's income is not known here).
CCS_PERCENTAGE, CCS_WITHHOLDING, CCS_HOURS_PER_FORTNIGHT, ACCS_CAP_INCREASE = 85.0, 5.0, 100, 20.0
SEED = {
    'providers': [{'providerID': '190-00000001', 'providerName': 'Stand-in Childcare Provider'}],
    'services': [{'serviceID': '190-00000002', 'providerID': '190-00000001', 'serviceName': 'Stand-in Early Learning Centre'}],
    'personnel': [{'personID': '4000000001', 'providerID': '190-00000001', 'firstName': 'Alex', 'lastName': 'Supervisor',
                   'Roles': [{'type': 'MANCON', 'position': 'Z16', 'startDate': '2018-07-02'}], 'WWCC': []}],
}
# Records of these collections belong to the calling service and provider (dhs-auditId, dhs-subjectId).
OWNED = {'enrolments', 'sessionreports', 'certificates', 'determinations', 'childnolongeratrisk',
         'alternativearrangements', 'returnfeereductions', 'supportingdocuments', 'vacancies', 'servicedetails'}
IGNORED_FILTERS = {'date', 'includeHistory'}
PATHS = {'enrolments': 'enrolments', 'sessionreports': 'sessionreports', 'sessionsubsidies': 'sessionsubsidies',
         'entitlements': 'entitlements', 'payments': 'payments', 'messages/notifications': 'notifications',
         'messages/correspondences': 'correspondences', 'messages/correspondence': 'correspondences',
         'returnfeereductions': 'returnfeereductions', 'debts': 'debts',
         'debts/alternativearrangements': 'alternativearrangements', 'debts/supportingdocuments': 'supportingdocuments',
         'accs/certificates': 'certificates', 'accs/determinations': 'determinations', 'accs/percentage': 'percentage',
         'accs/childnolongeratrisk': 'childnolongeratrisk', 'accs/supportingdocuments': 'supportingdocuments',
         'personnel': 'personnel', 'providers': 'providers', 'services': 'services',
         'services/vacancies': 'vacancies', 'services/details': 'servicedetails'}

lock = threading.RLock()
store = {name: [dict(r) for r in SEED.get(name, [])] for name in set(PATHS.values()) | {'personnel'}}
devices, tokens, counters = {}, {}, {}


class Reply(Exception):
    def __init__(self, status, body):
        self.status, self.body = status, body


def fail(status, code, message):
    raise Reply(status, {'error': {'code': code, 'message': message}})


def now(later=0):
    """The time as the service writes it; 'later' seconds on, for a status that follows another."""
    return (datetime.now(timezone.utc) + timedelta(seconds=later)).astimezone().isoformat(timespec='seconds')


def next_id(prefix, width):
    counters[prefix] = counters.get(prefix, 0) + 1
    return prefix + str(counters[prefix]).zfill(width)


def day(text):
    return date.fromisoformat(str(text)[:10])


def hours(start, end):
    def seconds(t):
        h, m, s = (int(float(x)) for x in (str(t or '0:0:0').split(':') + ['0', '0'])[:3])
        return h * 3600 + m * 60 + s
    return max(seconds(end) - seconds(start), 0) / 3600


def amount(value):
    return float(value or 0)


def wrap(value):
    """Navigation lists go out as {"results": [...]}, all the way down."""
    if isinstance(value, list):
        return {'results': [wrap(v) for v in value]}
    if isinstance(value, dict):
        return {k: wrap(v) for k, v in value.items()}
    return value


def unwrap(value):
    if isinstance(value, dict):
        if set(value) == {'results'} and isinstance(value['results'], list):
            return [unwrap(v) for v in value['results']]
        return {k: unwrap(v) for k, v in value.items()}
    if isinstance(value, list):
        return [unwrap(v) for v in value]
    return value


# ---- OData query ---------------------------------------------------------------------------------

CONDITION = re.compile(r"(\w+)\s+(eq|ne|ge|gt|le|lt)\s+('(?:[^']|'')*'|[^\s)]+)")


def conditions(text):
    result = []
    for name, op, raw in CONDITION.findall(text or ''):
        value = raw[1:-1].replace("''", "'") if raw.startswith("'") else {'true': True, 'false': False, 'null': None}.get(raw, raw)
        result.append((name, op, value))
    return result


def matches(record, conds):
    for name, op, value in conds:
        if name in IGNORED_FILTERS:
            continue
        if name not in record:
            return False
        have = record[name]
        if isinstance(value, str) and re.fullmatch(r'\d{4}-\d\d-\d\d', value) and isinstance(have, str):
            have = have[:10]
        elif isinstance(value, str) and not isinstance(have, str):
            have = '' if have is None else str(have)
        try:
            ok = {'eq': have == value, 'ne': have != value, 'ge': have >= value, 'gt': have > value,
                  'le': have <= value, 'lt': have < value}[op]
        except TypeError:
            ok = False
        if not ok:
            return False
    return True


def page(items, query):
    skip, top = int(query.get('$skip', 0) or 0), query.get('$top')
    return items[skip:skip + int(top) if top else None]


def parse_query(text):
    query = {}
    for part in re.split(r"&(?=\$|\w+=)", text):
        if '=' in part:
            name, value = part.split('=', 1)
            query[unquote(name)] = unquote(value)
    return query


# ---- the service's side, worked out from what it holds -------------------------------------------

def withdrawn(report):
    return any(s.get('status') == 'WITHDR' for s in report.get('Statuses', []))


def active_certificate(service_id, child_crn, on_day):
    for cert in store['certificates'] + store['determinations']:
        start = cert.get('certificateStartDate') or cert.get('determinationStartDate')
        if cert.get('serviceID') != service_id or cert.get('childCRN') != child_crn or cert.get('status') != 'APPROV' or not start:
            continue
        end = day(start) + timedelta(weeks=int(cert.get('weeksAtRisk') or 0))
        if cert.get('dateNoLongerAtRisk'):
            end = min(end, day(cert['dateNoLongerAtRisk']))
        if day(start) <= on_day < end:
            return cert
    return None


def entitlements():
    result = []
    for enrolment in store['enrolments']:
        if enrolment.get('status') != 'CONFIR':
            continue
        reports = [r for r in store['sessionreports'] if r['enrolmentID'] == enrolment['enrolmentID'] and not withdrawn(r)]
        absences = sum(1 for r in reports for c in r.get('SessionOfCares', []) if c.get('isChildAbsent'))
        accs = active_certificate(enrolment.get('serviceID'), enrolment.get('childCRN'), date.today())
        result.append({'serviceID': enrolment.get('serviceID'), 'enrolmentID': enrolment['enrolmentID'],
                       'CCSPercentage': CCS_PERCENTAGE, 'CCSWithholdingPercentage': CCS_WITHHOLDING,
                       'CCSTotalHoursPerFortnight': CCS_HOURS_PER_FORTNIGHT, 'apportionedHoursPerFortnight': CCS_HOURS_PER_FORTNIGHT,
                       'ACCSHourlyRateCapIncreasePercentage': ACCS_CAP_INCREASE if accs else 0.0, 'annualCapReached': False,
                       'absenceCount': absences, 'dateOfEntitlement': date.today().isoformat(), 'preschoolExemption': 'N'})
    return result


def session_subsidies():
    result = []
    for report in store['sessionreports']:
        if withdrawn(report):
            continue
        enrolment = next((e for e in store['enrolments'] if e['enrolmentID'] == report['enrolmentID']), {})
        cares, week_hours, week_fee = [], 0.0, 0.0
        for care in report.get('SessionOfCares', []):
            fee = amount(care.get('amountCharged'))
            week_hours += hours(care.get('startTime'), care.get('endTime'))
            week_fee += fee
            ccs = round(fee * CCS_PERCENTAGE / 100, 2)
            withheld = round(ccs * CCS_WITHHOLDING / 100, 2)
            lines = [{'type': 'CCS', 'amount': round(ccs - withheld, 2), 'recipient': 'SERVIC'},
                     {'type': 'CCS', 'amount': withheld, 'recipient': 'INDIVI'}]
            if active_certificate(report.get('serviceID'), enrolment.get('childCRN'), day(care['date'])):
                lines.append({'type': 'ACCS', 'amount': round(fee - ccs, 2), 'recipient': 'SERVIC'})
            cares.append({'date': care['date'], 'startTime': care.get('startTime'), 'endTime': care.get('endTime'), 'Entitlements': lines})
        result.append({'serviceID': report.get('serviceID'), 'enrolmentID': report['enrolmentID'],
                       'sessionReportStartDate': report['sessionReportStartDate'],
                       'initialSubmittedDateTime': report['initialSubmittedDateTime'],
                       'weeklyFeeChargedByService': round(week_fee, 2), 'weeklyHoursInCare': round(week_hours, 2),
                       'weeklySubsidisedHours': round(min(week_hours, CCS_HOURS_PER_FORTNIGHT / 2), 2), 'SessionOfCares': cares})
    return result


def payments():
    weeks = {}
    for subsidy in session_subsidies():
        weeks.setdefault((subsidy['serviceID'], subsidy['sessionReportStartDate']), []).append(subsidy)
    result = []
    for (service_id, week), subsidies in sorted(weeks.items(), key=lambda w: (w[0][1], w[0][0] or '')):
        paid_on = day(week) + timedelta(days=14)
        fiscal_year = str(paid_on.year + (1 if paid_on.month >= 7 else 0))
        number = '22' + week.replace('-', '') + str(len(result) + 1).zfill(2)
        items = []
        for subsidy in subsidies:
            for kind, code in (('CCS', 'Z401'), ('ACCS', 'Z402')):
                total = sum(e['amount'] for c in subsidy['SessionOfCares'] for e in c['Entitlements'] if e['type'] == kind and e['recipient'] == 'SERVIC')
                if total:
                    items.append({'enrolmentID': subsidy['enrolmentID'], 'sessionReportStartDate': week, 'documentNumber': number,
                                  'lineItemNumber': str(len(items) + 1).zfill(3), 'postingDate': paid_on.isoformat(),
                                  'fiscalYearPaymentRequested': fiscal_year, 'mainTransactionCode': code, 'subTransactionCode': 'P010',
                                  'GSTcode': 'P0', 'amount': round(total, 2), 'subLineItemNumber': '0', 'status': 'CLEAR'})
        service = next((s for s in store['services'] if s['serviceID'] == service_id), {})
        result.append({'serviceID': service_id, 'serviceName': service.get('serviceName'), 'clearingDocumentNumber': number,
                       'clearingDocumentDate': paid_on.isoformat(), 'paymentFiscalYear': fiscal_year,
                       'totalAmount': round(sum(i['amount'] for i in items), 2), 'paymentBSB': '', 'paymentAccountNumber': '',
                       'paymentAccountName': service.get('serviceName'), 'clearingReason': '02', 'Items': items})
    return result


def providers():
    return [dict(p, Service=[{'serviceID': s['serviceID'], 'serviceName': s.get('serviceName')}
                             for s in store['services'] if s.get('providerID') == p['providerID']]) for p in store['providers']]


DERIVED = {'entitlements': entitlements, 'sessionsubsidies': session_subsidies, 'payments': payments, 'providers': providers}


def notify(source, kind, record, subject):
    store['notifications'].append({'dateTime': now(), 'providerID': record.get('providerID'), 'serviceID': record.get('serviceID'),
                                   'source': source, 'sourceID': record.get('enrolmentID') or record.get('certificateID') or '',
                                   'type': kind, 'subject': subject, 'body': subject, 'ErrorCodes': []})


# ---- what the client sends -------------------------------------------------------------------------

def find(collection, **keys):
    return next((r for r in store[collection] if all(r.get(k) == v for k, v in keys.items())), None)


def post(collection, record, headers):
    record = unwrap(record)
    if collection in OWNED:
        record.setdefault('serviceID', headers.get('dhs-auditId'))
        record.setdefault('providerID', headers.get('dhs-subjectId'))
    return {'enrolments': post_enrolment, 'sessionreports': post_session_report, 'certificates': post_certificate,
            'determinations': post_determination, 'childnolongeratrisk': post_no_longer_at_risk, 'personnel': post_personnel,
            'alternativearrangements': post_arrangement, 'returnfeereductions': post_fee_reduction,
            'supportingdocuments': post_document, 'vacancies': lambda r: publish('vacancies', r),
            'servicedetails': lambda r: publish('servicedetails', r)}.get(collection, post_unsupported)(record)


def post_unsupported(record):
    fail(405, 'CCS405', 'This resource can not be created.')


def post_enrolment(record):
    stamp = now()
    if record.get('enrolmentID'):
        enrolment = find('enrolments', enrolmentID=record['enrolmentID'])
        if enrolment is None:
            fail(404, 'ENR404', f"Enrolment {record['enrolmentID']} was not found.")
        enrolment.update({k: v for k, v in record.items() if k not in ('occurrenceNumber', 'status', 'Statuses', 'createdDateTime')})
        enrolment['occurrenceNumber'] += 1
        enrolment['lastUpdatedDateTime'] = stamp
        notify('ENRUPD', 'INFO', enrolment, f"Enrolment {enrolment['enrolmentID']} updated")
        return 200, enrolment
    if not record.get('arrangementType') or not record.get('arrangementStartDate'):
        fail(400, 'ENR001', 'The arrangement type and start date are required.')
    duplicate = record.get('childCRN') and next((e for e in store['enrolments'] if e.get('serviceID') == record['serviceID']
                                                 and e.get('childCRN') == record['childCRN'] and e.get('status') == 'CONFIR'
                                                 and e.get('arrangementType') == record['arrangementType']), None)
    if duplicate:
        fail(400, 'ENR020', f"Duplicate enrolment {duplicate['enrolmentID']} exists for this child at this service.")
    # No parent is asked here: the enrolment is confirmed as soon as it is received.
    record.update({'enrolmentID': next_id('E800', 7), 'occurrenceNumber': 1, 'createdDateTime': stamp, 'lastUpdatedDateTime': stamp,
                   'status': 'CONFIR', 'Statuses': [{'status': 'RECEIV', 'timeStamp': stamp}, {'status': 'CONFIR', 'timeStamp': now(1)}]})
    store['enrolments'].append(record)
    notify('ENRCRT', 'INFO', record, f"Enrolment {record['enrolmentID']} confirmed")
    return 201, record


def post_session_report(record):
    enrolment = find('enrolments', enrolmentID=record.get('enrolmentID'))
    if enrolment is None or enrolment.get('serviceID') != record.get('serviceID'):
        fail(400, 'SR001', f"Enrolment {record.get('enrolmentID')} is not an enrolment of service {record.get('serviceID')}.")
    start = day(record.get('sessionReportStartDate') or '0001-01-01')
    if start.weekday() != 0:
        fail(400, 'SR002', 'The session report start date must be a Monday.')
    if any(not (start <= day(c['date']) <= start + timedelta(days=6)) for c in record.get('SessionOfCares', [])):
        fail(400, 'SR003', 'Every session of care must fall in the reported week.')
    stamp = now()
    previous = find('sessionreports', enrolmentID=record['enrolmentID'], sessionReportStartDate=start.isoformat())
    if previous:
        store['sessionreports'].remove(previous)
        # A withdrawn report is not replaced: its resubmission is a new, live report.
        previous = None if withdrawn(previous) else previous
    statuses = (previous or {}).get('Statuses', [])
    if previous:
        statuses.append({'status': 'REPLAC', 'timeStamp': stamp})
    record.update({'sessionReportStartDate': start.isoformat(), 'sessionReportEndDate': (start + timedelta(days=6)).isoformat(),
                   'initialSubmittedDateTime': (previous or {}).get('initialSubmittedDateTime', stamp), 'updatedDateTime': stamp,
                   'Statuses': statuses + [{'status': 'RECEIV', 'timeStamp': now(1)}, {'status': 'PROCES', 'timeStamp': now(2)}]})
    store['sessionreports'].append(record)
    notify('SSRCRT', 'INFO', record, f"Session report {record['enrolmentID']} {start} processed")
    return 201, record


def withdraw_session_report(keys, body):
    report = find('sessionreports', enrolmentID=keys.get('enrolmentID'), sessionReportStartDate=keys.get('sessionReportStartDate'))
    if report is None:
        fail(404, 'SR404', 'The session report was not found.')
    if withdrawn(report):
        fail(400, 'SR010', 'The session report was already withdrawn.')
    stamp = now()
    report['Statuses'] += [{'status': 'WITHDR', 'reason': body.get('withdrawReason'), 'timeStamp': stamp},
                           {'status': 'PROCES', 'timeStamp': now(1)}]
    report['reasonForLateWithdrawal'] = body.get('reasonForLateWithdrawal')
    notify('SSRUPD', 'INFO', report, f"Session report {report['enrolmentID']} {report['sessionReportStartDate']} withdrawn")


def post_certificate(record):
    if not record.get('childCRN') or not 1 <= int(record.get('weeksAtRisk') or 0) <= 6:
        fail(400, 'CWB001', 'A certificate needs the child and 1 to 6 weeks at risk.')
    record.update({'certificateID': next_id('CERT', 6), 'status': 'APPROV', 'submissionDateTime': now()})
    store['certificates'].append(record)
    notify('ACCSCW', 'INFO', record, f"Certificate {record['certificateID']} approved")
    return 201, record


def post_determination(record):
    if not record.get('childCRN'):
        fail(400, 'CWB002', 'A determination needs the child.')
    record.update({'determinationID': next_id('DET', 6), 'status': 'APPROV', 'submittedDateTime': now(), 'lastUpdatedDateTime': now()})
    store['determinations'].append(record)
    return 201, record


def post_no_longer_at_risk(record):
    # A determination is named by its ID in the same field.
    certificate = find('certificates', certificateID=record.get('certificateID')) or find('determinations', determinationID=record.get('certificateID'))
    if certificate is None:
        fail(404, 'CWB404', f"Certificate {record.get('certificateID')} was not found.")
    certificate['dateNoLongerAtRisk'] = record.get('dateNoLongerAtRisk')
    store['childnolongeratrisk'].append(record)
    return 200, record


def post_personnel(record):
    person_id = record.get('personID') or next(i for i in iter(lambda: next_id('40', 8), None) if not find('personnel', personID=i))
    person = {k: record[k] for k in ('personID', 'firstName', 'middleName', 'lastName', 'dateOfBirth') if k in record}
    person['personID'] = person_id
    documents = record.get('SupportingDocuments') or []
    if any(not d.get('fileContent') for d in documents):
        fail(400, 'DOC001', 'A document needs its content.')
    for document in documents:
        store['supportingdocuments'].append(dict(document, ID=person_id, providerID=record.get('providerID')))
        notify('PERSON', 'INFO', {'providerID': record.get('providerID')},
               f"Supporting document {document.get('fileName')} received for person {person_id}")
    if record.get('removalReason'):
        store['personnel'][:] = [p for p in store['personnel'] if p['personID'] != person_id]
        return 200, person
    links = [('providerID', record.get('providerID'), record.get('ProviderRoles'))]
    links += [('serviceID', s.get('serviceID'), s.get('Roles')) for s in record.get('ServiceRoles') or []]
    for key, owner, roles in links:
        held = find('personnel', personID=person_id, **{key: owner})
        if held is None:
            if roles is None and key == 'serviceID':
                continue
            held = {'personID': person_id, key: owner, 'Roles': [], 'WWCC': []}
            store['personnel'].append(held)
        held['Roles'] = [r for r in held['Roles'] if r.get('type') not in {x.get('type') for x in roles or []}]
        held['Roles'] += [{k: v for k, v in r.items() if k != 'action'} for r in roles or [] if r.get('action') != '03']
    for held in (p for p in store['personnel'] if p['personID'] == person_id):
        held.update({k: v for k, v in person.items() if v})
        for card in record.get('WWCC') or []:
            held['WWCC'] = [c for c in held['WWCC'] if c.get('cardNumber') != card.get('cardNumber')]
            if card.get('action') != '03':
                held['WWCC'].append({k: v for k, v in card.items() if k != 'action'})
    return 200, find('personnel', personID=person_id, providerID=record.get('providerID')) or person


def publish(kind, record):
    """The vacancies, or the contacts, opening hours and fees, a service publishes: each upload
    replaces the service's last one of that kind."""
    store[kind][:] = [r for r in store[kind] if r.get('serviceID') != record.get('serviceID')] + [record]
    notify('SERVIC', 'INFO', record, f"Service {record.get('serviceID')} {kind} published")
    return 201, record


def post_arrangement(record):
    if record.get('paymentArrangementType') not in ('P2P', 'WHS'):
        fail(400, 'DBT001', 'The arrangement type must be P2P or WHS.')
    record.update({'alternativePaymentID': next_id('APA', 6), 'status': 'PENDIN'})
    store['alternativearrangements'].append(record)
    return 201, record


def post_fee_reduction(record):
    if find('enrolments', enrolmentID=record.get('enrolmentID')) is None:
        fail(400, 'RFR001', f"Enrolment {record.get('enrolmentID')} was not found.")
    record.update({'returnFeeReductionID': next_id('RFR', 6), 'status': 'SUBMIT'})
    store['returnfeereductions'].append(record)
    return 201, record


def post_document(record):
    if not record.get('ID') or not record.get('fileContent'):
        fail(400, 'DOC001', 'A document needs the record it belongs to and its content.')
    store['supportingdocuments'].append(record)
    return 201, {'ID': record['ID'], 'fileName': record.get('fileName')}


def patch(collection, keys, body):
    if collection == 'sessionreports':
        return withdraw_session_report(keys, body)
    id_field = {'certificates': 'certificateID', 'returnfeereductions': 'returnFeeReductionID'}.get(collection)
    record = id_field and find(collection, **{id_field: keys.get('')})
    if not record:
        fail(404, 'CCS404', 'The record was not found.')
    record.update(body)
    if body.get('reasonForCancellation'):
        record['status'] = 'CANCEL'


# ---- HTTP -------------------------------------------------------------------------------------------

class Handler(BaseHTTPRequestHandler):
    protocol_version = 'HTTP/1.1'

    def log_message(self, fmt, *args):
        print('%s %s' % (self.address_string(), fmt % args), flush=True)

    def body(self):
        return self.rfile.read(int(self.headers.get('Content-Length') or 0))

    def send(self, status, payload=None, content_type='application/json'):
        data = payload if isinstance(payload, bytes) else b'' if payload is None else json.dumps(payload).encode()
        self.send_response(status)
        self.send_header('Content-Type', content_type)
        self.send_header('Content-Length', str(len(data)))
        self.end_headers()
        self.wfile.write(data)

    def handle_any(self):
        path, _, query = self.path.partition('?')
        path = unquote(path)
        try:
            with lock:
                if path == '/mga/sps/oauth/oauth20/token':
                    return self.send(*issue_token(self.body().decode()))
                match = re.fullmatch(r'/api/device/v1/register/([^/]+)', path)
                if match:
                    return self.send(*register_device(self.command, match.group(1), json.loads(self.body() or b'{}'), self.headers))
                match = re.fullmatch(r'/standin/(\w+)', path)
                if match and self.command == 'POST':
                    records = json.loads(self.body())
                    store.setdefault(match.group(1), []).extend(records if isinstance(records, list) else [records])
                    return self.send(204)
                match = re.fullmatch(r"/rest/ccs/v[\d.]+/([a-z/]+?)(/\$batch|\((.*)\))?", path)
                if not match or match.group(1) not in PATHS:
                    fail(404, 'CCS404', f'No resource {path}.')
                check_token(self.headers)
                self.rest(PATHS[match.group(1)], match.group(2), match.group(3), parse_query(query))
        except Reply as reply:
            self.send(reply.status, reply.body)
        except (ValueError, KeyError, TypeError, AttributeError, IndexError) as ex:
            self.send(400, {'error': {'code': 'CCS400', 'message': f'The request could not be read: {ex}'}})

    def rest(self, collection, suffix, key_text, query):
        if self.command == 'GET':
            if collection == 'percentage':
                return self.send(200, {'d': read_percentage(query)})
            records = DERIVED[collection]() if collection in DERIVED else store[collection]
            found = [r for r in records if matches(r, conditions(query.get('$filter')))]
            return self.send(200, {'d': {'results': [wrap(r) for r in page(found, query)]}})
        if self.command == 'PATCH' and key_text is not None:
            keys = {k: v.replace("''", "'") for k, v in re.findall(r"(\w*)=?'((?:[^']|'')*)'", key_text)}
            patch(collection, keys, json.loads(self.body() or b'{}'))
            return self.send(204)
        if self.command == 'POST' and suffix == '/$batch':
            return self.batch(collection)
        if self.command == 'POST' and suffix is None:
            status, record = post(collection, json.loads(self.body()), self.headers)
            return self.send(status, {'d': wrap(record)})
        fail(405, 'CCS405', f'{self.command} is not allowed here.')

    def batch(self, collection):
        boundary = re.search(r'boundary="?([^";]+)', self.headers.get('Content-Type', '')).group(1)
        parts = self.body().decode().split('--' + boundary)[1:-1]
        out_boundary = 'batchresponse_' + secrets.token_hex(8)
        replies = []
        for part in parts:
            body = part.strip('\r\n').split('\r\n\r\n', 1)[1]
            try:
                status, record = post(collection, json.loads(body), self.headers)
                payload = {'d': wrap(record)}
            except Reply as reply:
                status, payload = reply.status, reply.body
            replies.append(f'--{out_boundary}\r\nContent-Type: application/http\r\nContent-Transfer-Encoding: binary\r\n\r\n'
                           f'HTTP/1.1 {status} {http.client.responses[status]}\r\nContent-Type: application/json\r\n\r\n'
                           f'{json.dumps(payload)}\r\n')
        self.send(202, (''.join(replies) + f'--{out_boundary}--\r\n').encode(), f'multipart/mixed; boundary={out_boundary}')

    do_GET = do_POST = do_PUT = do_PATCH = handle_any


def read_percentage(query):
    child = {k: query.get(k, '').strip("'") for k in ('serviceID', 'childCRN', 'childDateOfBirth')}
    if not child['childCRN']:
        fail(400, 'CWB003', 'The child is required.')
    accs = active_certificate(child['serviceID'], child['childCRN'], date.today())
    return dict(child, ACCSPercentage=ACCS_CAP_INCREASE if accs else 0.0)


# ---- PRODA ------------------------------------------------------------------------------------------

def b64url(text):
    return base64.urlsafe_b64decode(text + '=' * (-len(text) % 4))


def proda_error(status, code, message):
    return status, {'errors': [{'code': code, 'message': message}]}


def verify_rs256(signed, signature, n, e):
    size = (n.bit_length() + 7) // 8
    digest = bytes.fromhex('3031300d060960864801650304020105000420') + hashlib.sha256(signed).digest()
    expected = b'\x00\x01' + b'\xff' * (size - 3 - len(digest)) + b'\x00' + digest
    return len(signature) == size and pow(int.from_bytes(signature, 'big'), e, n).to_bytes(size, 'big') == expected


def issue_token(form_text):
    form = dict((unquote(k.replace('+', ' ')), unquote(v.replace('+', ' '))) for k, v in
                (p.split('=', 1) for p in form_text.split('&') if '=' in p))
    if form.get('grant_type') != 'urn:ietf:params:oauth:grant-type:jwt-bearer':
        return 400, {'error': 'unsupported_grant_type'}
    try:
        header64, claims64, signature64 = form.get('assertion', '').split('.')
        claims = json.loads(b64url(claims64))
        device = devices.get((claims.get('iss'), claims.get('sub')))
        valid = (device and device['status'] == 'ACTIVE' and json.loads(b64url(header64)).get('alg') == 'RS256'
                 and claims.get('exp', 0) > datetime.now(timezone.utc).timestamp()
                 and verify_rs256(f'{header64}.{claims64}'.encode(), b64url(signature64), device['n'], device['e']))
    except ValueError:
        valid = False
    if not valid:
        return 400, {'error': 'invalid_grant', 'error_description': 'The assertion is not signed by an active device key.'}
    token = secrets.token_urlsafe(32)
    tokens[token] = (device['orgId'], device['deviceName'], datetime.now(timezone.utc) + timedelta(hours=1))
    return 200, {'access_token': token, 'token_type': 'bearer', 'expires_in': 3600}


def check_token(headers):
    token = (headers.get('Authorization') or '').partition('Bearer ')[2]
    if token not in tokens or tokens[token][2] < datetime.now(timezone.utc):
        fail(401, 'CCS401', 'The access token is missing, unknown or expired.')
    return tokens[token]


def register_device(method, device_name, body, headers):
    org_id, key = body.get('orgId'), body.get('key') or {}
    if not org_id:
        return proda_error(400, 'DE.2', 'The organisation is required.')
    if key.get('kty') != 'RSA' or not key.get('n') or not key.get('e'):
        return proda_error(400, 'JWK.1', 'The public key provided is not in the valid format.')
    if key.get('use') != 'sig':
        return proda_error(400, 'JWK.8', "The key 'use' value must be provided and set to 'sig'.")
    n, e = int.from_bytes(b64url(key['n']), 'big'), int.from_bytes(b64url(key['e']), 'big')
    if n.bit_length() < 2048:
        return proda_error(400, 'JWK.2', 'The key provided must be an RSA public key of at least 2048 bits.')
    device = devices.get((org_id, device_name))
    if method == 'POST':
        code = body.get('activationCode')
        if not code:
            return proda_error(400, '1111', 'The activation code is required.')
        if device and code in device['codes']:
            return proda_error(400, 'DE.5', 'This activation code was already used for the device.')
        device = device or {'orgId': org_id, 'deviceName': device_name, 'codes': set(), 'keys': set(),
                            'deviceExpiry': (datetime.now(timezone.utc) + timedelta(days=365)).isoformat(timespec='seconds')}
        device['codes'].add(code)
    elif method == 'PUT':
        try:
            token_org, token_device, _ = check_token(headers)
        except Reply:
            return proda_error(401, 'RNF.0', 'The access token does not belong to an active device.')
        if device is None or device['status'] != 'ACTIVE' or (token_org, token_device) != (org_id, device_name):
            return proda_error(404, 'RNF.0', 'The device was not found or is not active.')
    else:
        return proda_error(405, '1111', f'{method} is not allowed.')
    if (n, e) in device['keys']:
        return proda_error(400, 'JWK.9', 'The key provided is a historical key that was already assigned to the device.')
    device['keys'].add((n, e))
    device.update({'n': n, 'e': e, 'status': 'ACTIVE',
                   'keyExpiry': (datetime.now(timezone.utc) + timedelta(days=90)).isoformat(timespec='seconds')})
    devices[(org_id, device_name)] = device
    return 200, {'orgId': org_id, 'deviceName': device_name, 'deviceStatus': 'ACTIVE', 'keyStatus': 'ACTIVE',
                 'keyExpiry': device['keyExpiry'], 'deviceExpiry': device['deviceExpiry']}


if __name__ == '__main__':
    ThreadingHTTPServer(('127.0.0.1', PORT), Handler).serve_forever()
