#!/usr/bin/env python3
"""Stand-in for the government's legacy CCMS provider interface (SOAP 1.1, document/literal, bare;
namespace http://facsia.gov.au/interfaces) on 127.0.0.1:8703. One address serves every interface
(enrolments, attendances, remittance, CCB approval, entitlement adjustments, IS case claims,
messages, vacancies, diagnostic); calls are routed by SOAPAction (or the body element), and the
WS-Security header is ignored. It keeps what it is sent and answers from it: created enrolments and
attendances are returned by the queries, each attendance and IS case claim is paid in a remittance
line, and every change leaves a message for RetrieveMessages."""
import datetime, itertools, threading, uuid
import xml.etree.ElementTree as ET
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer

NS = 'http://facsia.gov.au/interfaces'
SOAP = 'http://schemas.xmlsoap.org/soap/envelope/'
# element name of the items of each list
ITEMS = {'ListOfEnrolments': 'Enrolment', 'ListOfJFAEligibility': 'JFAEligibility', 'ListOfISCases': 'ISCase',
         'ListOfSupportHours': 'SupportHours', 'ListOfCareHours': 'CareHours', 'ListOfAttendances': 'Attendance',
         'ListOfSessions': 'Session', 'ListOfReceivedAttendances': 'ReceivedAttendance',
         'ListOfNewAttendances': 'NewAttendance', 'ListOfPayments': 'Payment', 'ListOfMessages': 'Message',
         'ListOfCPOFRs_Query': 'CPOFR', 'ListOfFeeHeaders': 'FeeHeader', 'ListOfFees': 'Fees',
         'ListOfAllPersonnel': 'AllPersonnel', 'ListOfUpdateAllPersonnel': 'UpdateAllPersonnel',
         'ListOfUpdateFees': 'UpdateFees', 'ListOfISCaseClaims': 'ISCaseClaim',
         'ListOfISInnovativeSolutionsCaseClaims': 'ISInnovationCaseClaim', 'ListOfVacancies': 'Vacancy'}

lock = threading.Lock()
ids = itertools.count(1)
enrolments = {}      # FaCSIAEnrolmentId -> record
attendances = {}     # FaCSIAAttendanceId -> record
payments = []        # remittance lines
messages = []
adjustments = {}     # EntitlementAdjustmentId -> CPOFR record
approvals = {}       # CCBApprovalId -> {'ListOfFeeHeaders': [...], 'ListOfAllPersonnel': [...]}
case_claims = {}     # ISCaseClaimId -> record
care_reports = []


def local(tag):
    return tag.rsplit('}', 1)[-1]


def parse(el):
    """Element -> text, dict, or (for ListOf... elements) list of dicts."""
    kids = list(el)
    if local(el.tag).startswith('ListOf'):
        return [parse(k) for k in kids]
    if not kids:
        return el.text or ''
    return {local(k.tag): parse(k) for k in kids}


def build(parent, name, value):
    el = ET.SubElement(parent, name)
    if isinstance(value, list):
        for item in value:
            build(el, ITEMS.get(name, 'Item'), item)
    elif isinstance(value, dict):
        for k, v in value.items():
            if v is not None:
                build(el, k, v)
    else:
        el.text = str(value)
    return el


def today():
    return datetime.date.today().isoformat()


def now():
    return datetime.datetime.now().replace(microsecond=0).isoformat()


def new_id(prefix):
    return '%s%08d' % (prefix, next(ids))


def note(approval, source, source_id, kind, comments):
    messages.append({'CCBApprovalId': approval, 'MessageId': new_id('M'), 'Generated': today(), 'Source': source,
                     'SourceId': source_id, 'Type': kind, 'DateOfEffect': today(), 'Comments': comments})


def ok(**more):
    return dict({'ReturnCode': '0', 'ReturnMessage': 'OK'}, **more)


def failed(message):
    return {'ReturnCode': '1', 'ReturnError': message, 'ReturnMessage': message}


def page(req, rows):
    size = int(req.get('PageSize') or 100)
    number = int(req.get('PageNumber') or 1)
    chunk = rows[(number - 1) * size:number * size]
    return chunk, 'true' if number * size >= len(rows) else 'false'


def matches(rec, req, *keys):
    return all(not req.get(k) or rec.get(k) == req.get(k) for k in keys)


# ---- enrolments
ENROLMENT_FIELDS = ('CCBApprovalId', 'ServiceProviderEnrolmentReference', 'Type', 'ServiceType', 'StartDate', 'EndDate',
                    'ChildCRN', 'ChildDateOfBirth', 'ChildServiceClientId', 'ChildDisability',
                    'ChildDisabilityEffectiveDate', 'ChildSpecialNeeds', 'ChildSpecialNeedsEffectiveDate',
                    'ParentGuardianCRN', 'ParentGuardianDateOfBirth', 'ParentGuardianServiceClientId',
                    'JFAEligibilityDetailsRequest', 'RequestEnrolmentAdvance')


def CreateEnrolment(req):
    new = req.get('NewEnrolment') or {}
    enrolment_id = new_id('E')
    rec = {k: new[k] for k in ENROLMENT_FIELDS if new.get(k)}
    rec.update(FaCSIAEnrolmentId=enrolment_id, Status='Pending Confirmation', CCBDetailsUpdated=now(), YTDAbsences='0',
               ListOfJFAEligibility=[], ListOfISCases=[])
    enrolments[enrolment_id] = rec
    note(rec.get('CCBApprovalId'), 'Enrolment', enrolment_id, 'Enrolment Created', 'Enrolment %s created' % enrolment_id)
    return ok(Enrolment=rec)


def FormaliseEnrolment(req):
    f = req.get('FormaliseEnrolment') or {}
    rec = enrolments.get(f.get('FaCSIAEnrolmentId'))
    if rec is None:
        return failed('Enrolment not found')
    rec.update({k: f[k] for k in ('ChildCRN', 'ParentGuardianCRN', 'RequestEnrolmentAdvance') if f.get(k)})
    rec.update(Type='Formal', Status='Approved', FormalisedDate=today())
    note(rec.get('CCBApprovalId'), 'Enrolment', rec['FaCSIAEnrolmentId'], 'Enrolment Formalised', 'Enrolment formalised')
    return ok(Enrolment=rec)


def UpdateEnrolment(req):
    u = req.get('EnrolmentUpdate') or {}
    rec = enrolments.get(u.get('FaCSIAEnrolmentId'))
    if rec is None:
        return failed('Enrolment not found')
    rec.update({k: u[k] for k in ENROLMENT_FIELDS if u.get(k)})
    if u.get('ClearEndDate') == 'Y':
        rec.pop('EndDate', None)
    note(rec.get('CCBApprovalId'), 'Enrolment', rec['FaCSIAEnrolmentId'], 'Enrolment Updated', 'Enrolment updated')
    return ok()


def CancelEnrolment(req):
    c = req.get('EnrolmentCancellation') or {}
    rec = enrolments.get(c.get('FaCSIAEnrolmentId'))
    if rec is None:
        return failed('Enrolment not found')
    rec['Status'] = 'Cancelled'
    note(rec.get('CCBApprovalId'), 'Enrolment', rec['FaCSIAEnrolmentId'], 'Enrolment Cancelled', 'Enrolment cancelled')
    return ok()


def QueryEnrolments(req):
    rows = [e for e in enrolments.values() if matches(e, req, 'CCBApprovalId')
            and (not req.get('FACSIAEnrolmentId') or e['FaCSIAEnrolmentId'] == req['FACSIAEnrolmentId'])]
    chunk, last = page(req, rows)
    return ok(LastPage=last, ListOfEnrolments=chunk)


# ---- attendances
def CreateAttendances(req):
    received = []
    for new in req.get('ListOfNewAttendances') or []:
        attendance_id = new_id('A')
        rec = dict(new, FaCSIAAttendanceId=attendance_id, AttendanceStatus='Processed', CCBPaymentStatus='Paid',
                   CentrelinkInterfaceStatus='Processed', CentrelinkProcessedDate=now())
        attendances[attendance_id] = rec
        payments.append({'PaymentLineItemId': new_id('P'), 'ClearingNumber': 'C' + today().replace('-', ''),
                         'PayeeId': 'PAYEE', 'CCBApprovalId': rec.get('CCBApprovalId'),
                         'EnrolmentId': rec.get('FaCSIAEnrolmentId'), 'AttendanceId': attendance_id,
                         'DatePaid': today(), 'FinancialYear': str(datetime.date.today().year),
                         'PaymentType': 'CCB Fee Reduction', 'RemittanceDescription': 'Attendance %s' % attendance_id,
                         'ProcessingDate': today(), 'GSTExclusiveAmount': rec.get('TotalFee') or '0',
                         'GSTInclusiveAmount': rec.get('TotalFee') or '0', 'PaymentOrRefund': 'Payment',
                         'OffsetIndicator': 'Y'})  # account posting skips lines marked 'N'
        received.append({'ServiceProviderAttendanceReference': new.get('ServiceProviderAttendanceReference'),
                         'ReturnCode': '0', 'ReturnMessage': 'OK'})
        note(rec.get('CCBApprovalId'), 'Attendance', attendance_id, 'Attendance Received', 'Attendance received')
    return ok(ListOfReceivedAttendances=received)


def QueryAttendances(req):
    rows = [a for a in attendances.values()
            if matches(a, req, 'CCBApprovalId', 'FaCSIAEnrolmentId', 'FaCSIAAttendanceId',
                       'ServiceProviderAttendanceBatchNumber', 'WeekEnding')]
    chunk, last = page(req, rows)
    return ok(LastPage=last, ListOfAttendances=chunk)


def CancelAttendance(req):
    c = req.get('AttendanceCancellation') or {}
    rec = attendances.get(c.get('FaCSIAAttendanceId'))
    if rec is None:
        return failed('Attendance not found')
    rec['AttendanceStatus'] = 'Cancelled'
    note(rec.get('CCBApprovalId'), 'Attendance', rec['FaCSIAAttendanceId'], 'Attendance Cancelled', 'Attendance cancelled')
    return ok()


# ---- remittance
def QueryPayments(req):
    rows = [p for p in payments if matches(p, req, 'CCBApprovalId', 'ClearingNumber', 'EnrolmentId', 'AttendanceId')]
    chunk, last = page(req, rows)
    return ok(LastPage=last, ListOfPayments=chunk)



# ---- CCB approval: fees and personnel
def approval(approval_id):
    return approvals.setdefault(approval_id, {'CCBApprovalId': approval_id, 'ListOfFeeHeaders': [],
                                              'ListOfAllPersonnel': []})


def QueryCCBApproval(req):
    return ok(Approval=approval(req.get('CCBApprovalId')))


def UpdateFees(req):
    a = approval(req.get('CCBApprovalId'))
    h = req.get('UpdateFeeHeader') or {}
    for old in a['ListOfFeeHeaders']:
        old['Current'] = 'N'
    header = {k: v for k, v in h.items() if k != 'ListOfUpdateFees'}
    header.update(FeeHeaderRowId=new_id('H'), Current='Y', FeeStatus='Current', LastUpdatedOn=today(),
                  MyChildContactPhone=h.get('Phone', ''),
                  AdditionalCommentsForPublication=h.get('AdditionalComments', ''),
                  UpdateAuthorisedPersonId=req.get('AuthorisedPersonId', ''),
                  UpdateAuthorisedPersonFirstName=req.get('AuthorisedPersonFirstName', ''),
                  UpdateAuthorisedPersonLastName=req.get('AuthorisedPersonLastName', ''),
                  ListOfFees=[dict(f, FeeDetailRowId=new_id('F')) for f in h.get('ListOfUpdateFees') or []])
    # the My Child contact is sent as a personnel ID; CCMS answers with that person's names
    contact = next((p for p in a['ListOfAllPersonnel'] if p.get('CCMSPersonnelId') == h.get('MyChildContactPersonnelId')), None)
    if contact:
        header.update(MyChildContactFirstName=contact.get('FirstName', ''), MyChildContactLastName=contact.get('LastName', ''))
    a['ListOfFeeHeaders'].append(header)
    note(a['CCBApprovalId'], 'Approval', a['CCBApprovalId'], 'Fees Updated', 'Fees updated')
    return ok()


def UpdatePersonnel(req):
    a = approval(req.get('CCBApprovalId'))
    for p in req.get('ListOfUpdateAllPersonnel') or []:
        p = dict(p, CCMSPersonnelId=p.get('CCMSPersonnelId') or new_id('S'), Current='Y')
        a['ListOfAllPersonnel'] = [q for q in a['ListOfAllPersonnel'] if q.get('SPPersonnelId') != p.get('SPPersonnelId')]
        a['ListOfAllPersonnel'].append(p)
    note(a['CCBApprovalId'], 'Approval', a['CCBApprovalId'], 'Personnel Updated', 'Personnel updated')
    return ok()


def UpdateProfile(req):
    a = approval(req.get('CCBApprovalId'))
    a['OperationalProfile'] = req.get('UpdateOperationalProfile') or {}
    note(a['CCBApprovalId'], 'Approval', a['CCBApprovalId'], 'Profile Updated', 'Profile updated')
    return ok()


# ---- entitlement adjustments (CPOFR)
def CreateEntlAdjust(req):
    new = req.get('NewCPOFR') or {}
    adjustment_id = new_id('J')
    adjustments[adjustment_id] = {
        'EntitlementAdjustmentId': adjustment_id, 'CCBApprovalId': new.get('CCBApprovalId', ''),
        'FaCSIAEnrolmentId': new.get('FaCSIAEnrolmentId', ''), 'FaCSIAAttendanceId': new.get('FaCSIAAttendanceId', ''),
        'ServiceProviderCPOFRReference': new.get('SPCPOFRReference', ''),
        'WeekEnding': attendances.get(new.get('FaCSIAAttendanceId'), {}).get('WeekEnding', today()),
        'ReasonForAdjustment': new.get('ReasonForAdjustment', ''), 'AdjustmentIncurredDate': today(),
        'AmountNotPassedOn': new.get('AmountNotPassedOn') or '0', 'CCBAdjustmentAmount': new.get('AmountNotPassedOn') or '0',
        'CCRAdjustmentAmount': '0', 'CPOFRStatus': 'Submitted', 'CPOFRCLKInterfaceStatus': 'Processed',
        'CPOFRCCBAdjustmentPaymentStatus': 'Pending', 'CPOFRCCRAdjustmentPaymentStatus': 'Pending',
        'CreateAuthorisedPersonId': req.get('AuthorisedPersonId', ''),
        'CreateAuthorisedPersonFirstName': req.get('AuthorisedPersonFirstName', ''),
        'CreateAuthorisedPersonLastName': req.get('AuthorisedPersonLastName', ''),
        'CancelAuthorisedPersonId': '', 'CancelAuthorisedPersonFirstName': '', 'CancelAuthorisedPersonLastName': ''}
    note(new.get('CCBApprovalId'), 'CPOFR', adjustment_id, 'Adjustment Created', 'Entitlement adjustment created')
    return ok()


def QueryEntlAdjust(req):
    return ok(TransactionId=req.get('TransactionId'),
              ListOfCPOFRs_Query=[a for a in adjustments.values() if matches(a, req, 'CCBApprovalId')])


def CancelEntlAdjust(req):
    c = req.get('CPOFRCancellation') or {}
    rec = adjustments.get(c.get('FaCSIAEntitlementAdjustmentId'))
    if rec is None:
        return failed('Entitlement adjustment not found')
    rec.update(CPOFRStatus='Cancelled', CancelAuthorisedPersonId=c.get('AuthorisedPersonId', ''),
               CancelAuthorisedPersonFirstName=c.get('AuthorisedPersonFirstName', ''),
               CancelAuthorisedPersonLastName=c.get('AuthorisedPersonLastName', ''))
    return ok()


# ---- IS case claims: a claim created is processed and paid at once, its hours at IS_HOURLY_RATE
IS_HOURLY_RATE = 23.44


def CreateISCaseClaim(req):
    new = req.get('NewISCaseClaim') or {}
    if not new.get('ISCaseId') or not new.get('WeekEnding'):
        return failed('IS case and week ending are required')
    claim_id = new_id('C')
    hours, _, minutes = (new.get('HoursClaimed') or '0').partition(':')
    amount = '%.2f' % (round((int(hours or 0) + int(minutes or 0) / 60) * IS_HOURLY_RATE, 2))
    payment = {'PaymentLineItemId': new_id('P'), 'ClearingNumber': 'C' + today().replace('-', ''), 'PayeeId': 'PAYEE',
               'CCBApprovalId': new.get('CCBApprovalId'), 'CaseId': new.get('ISCaseId'), 'CaseClaimId': claim_id,
               'DatePaid': today(), 'FinancialYear': str(datetime.date.today().year), 'PaymentType': 'ISS',
               'RemittanceDescription': 'IS case claim %s' % claim_id, 'ProcessingDate': today(),
               'GSTExclusiveAmount': amount, 'GSTInclusiveAmount': amount, 'PaymentOrRefund': 'Payment', 'OffsetIndicator': 'N'}
    payments.append(payment)
    case_claims[claim_id] = dict({k: new[k] for k in ('CCBApprovalId', 'ISCaseId', 'ServiceProviderISCaseClaimReference', 'WeekEnding',
                                                     'ISPaymentType', 'ServiceProvision', 'HoursClaimed') if new.get(k)},
                                 ISCaseClaimId=claim_id, HoursPaid=new.get('HoursClaimed') or '0', GSTExclusiveAmount=amount,
                                 ISCaseClaimStatus='Processed', CreateDate=now(), ListOfPayments=[payment])
    note(new.get('CCBApprovalId'), 'ISCaseClaim', claim_id, 'IS Case Claim Created', 'IS case claim created')
    return ok(ISCaseClaimId=claim_id)


def QueryISCaseClaim(req):
    rows = [c for c in case_claims.values()
            if matches(c, req, 'CCBApprovalId', 'ISCaseId', 'ISCaseClaimId', 'ISCaseClaimStatus', 'WeekEnding')]
    chunk, last = page(req, rows)
    return ok(LastPage=last, ListOfISCaseClaims=chunk)


def QueryISInnovativeSolutionsCaseClaim(req):
    return ok(LastPage='true', ListOfISInnovativeSolutionsCaseClaims=[])


def CancelISCaseClaim(req):
    c = req.get('ISCaseClaimCancellation') or {}
    rec = case_claims.get(c.get('ISCaseClaimId'))
    if rec is None:
        return failed('IS case claim not found')
    rec.update(ISCaseClaimStatus='Cancelled', CancelDate=now())
    return ok()


# ---- messages, vacancies, diagnostic
def RetrieveMessages(req):
    start, end = req.get('StartDate') or '', req.get('EndDate') or ''
    rows = [m for m in messages if matches(m, req, 'CCBApprovalId')
            and (not start or m['Generated'] >= start[:10]) and (not end or m['Generated'] <= end[:10])]
    chunk, last = page(req, rows)
    return ok(LastPage=last, ListOfMessages=chunk)


def UpdateCareProvidedandVacancies(req):
    update = req.get('CareProvidedUpdate') or {}
    report = {'CareProvidedReportId': new_id('R'), 'CCBApprovalId': update.get('CCBApprovalId', ''),
              'TransactionId': req.get('TransactionId', ''), 'TimeOfSubmission': now(),
              'WeekEnding': update.get('WeekEnding') or today()}
    care_reports.append(dict(update, **report))
    return ok(ReceivedCareProvided=report)


def Ping(req):
    return ok(PingRequest=now(), SourceSystemCode=req.get('SourceSystemCode'),
              AgreementScheduleId=req.get('AgreementScheduleId'))


OPERATIONS = {f.__name__: f for f in (CreateEnrolment, FormaliseEnrolment, UpdateEnrolment, CancelEnrolment, QueryEnrolments,
                              CreateAttendances, QueryAttendances, CancelAttendance, QueryPayments, QueryCCBApproval,
                              UpdateFees, UpdatePersonnel, UpdateProfile, CreateEntlAdjust, QueryEntlAdjust,
                              CancelEntlAdjust, CreateISCaseClaim, QueryISCaseClaim, QueryISInnovativeSolutionsCaseClaim,
                              CancelISCaseClaim, RetrieveMessages, UpdateCareProvidedandVacancies, Ping)}
OPERATIONS['QueryRemittance'] = QueryPayments


class Handler(BaseHTTPRequestHandler):
    def do_POST(self):
        body = self.rfile.read(int(self.headers.get('Content-Length') or 0))
        try:
            envelope = ET.fromstring(body)
            request = next(iter(envelope.find('{%s}Body' % SOAP)))
            action = (self.headers.get('SOAPAction') or '').strip('"')
            operation = action.rsplit(':', 1)[-1] if action else local(request.tag).rsplit('_', 1)[0]
            if operation not in OPERATIONS:
                return self.fault('Unknown operation %s' % operation)
            with lock:
                answer = OPERATIONS[operation](parse(request))
        except Exception as e:  # a request the stand-in cannot read is answered with a fault
            return self.fault('%s: %s' % (type(e).__name__, e))
        out = ET.Element('{%s}Envelope' % SOAP)
        result = build(ET.SubElement(out, '{%s}Body' % SOAP), '{%s}%s_Output' % (NS, operation), answer)
        for el in result.iter():   # the answer's elements are all in the interface namespace
            if not el.tag.startswith('{'):
                el.tag = '{%s}%s' % (NS, el.tag)
        self.send(200, ET.tostring(out, encoding='utf-8', xml_declaration=True))

    def fault(self, text):
        xml = ('<?xml version="1.0" encoding="utf-8"?><soap:Envelope xmlns:soap="%s"><soap:Body><soap:Fault>'
               '<faultcode>soap:Client</faultcode><faultstring>%s</faultstring></soap:Fault></soap:Body>'
               '</soap:Envelope>' % (SOAP, text.replace('&', '&amp;').replace('<', '&lt;')))
        self.send(500, xml.encode())

    def send(self, status, data):
        self.send_response(status)
        self.send_header('Content-Type', 'text/xml; charset=utf-8')
        self.send_header('Content-Length', str(len(data)))
        self.end_headers()
        self.wfile.write(data)

    def log_message(self, fmt, *args):
        print('ccms: ' + fmt % args, flush=True)


if __name__ == '__main__':
    ET.register_namespace('soap', SOAP)
    ET.register_namespace('', NS)
    ThreadingHTTPServer(('127.0.0.1', 8703), Handler).serve_forever()
