#!/usr/bin/env python3
"""Stand-in for Tally's XML port: an HTTP POST of an <ENVELOPE> request, answered with XML. 006's
Tally import (TBUtility.Tally.TallyBase and the classes built on it, GSTUtility.Tally.Compmaster)
sends these requests; Tally itself can't be had here. It answers from its own data file (data.json
beside it, or the file TALLY_DATA names) the export requests whose texts the 006 code holds:
  - the function $$CurrentCompany: the open company (the data's first) in RESULT;
  - a collection that the request's own TDL defines (LedgerMaster's MdVchEdit): the ledgers of
    SVCURRENTCOMPANY (else the open company), only those under its CHILDOF groups when it names any;
  - the report DebitCreditNoteEntityCollection (DebitCreditNote): the notes of the VOUCHERTYPENAME
    dated SVFROMDATE..SVTODATE, with the party's registration and each line's GST worked out;
  - the report SaleRegisterSYNERO (AdvanceRecieved): the advance receipts of the period and their GST.
Every other request, and one it can't read, gets a LINEERROR reply, which the callers read as
Tally's error. Accepts chunked bodies. Listens on 127.0.0.1; port from the first argument or
TALLY_PORT, default 9000 (the port the 006 settings form offers)."""
import json, os, sys
import xml.etree.ElementTree as ET
from datetime import date, datetime
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer

DATA = os.environ.get('TALLY_DATA') or os.path.join(os.path.dirname(os.path.abspath(__file__)), 'data.json')
UDF = 'TallyUDF'
ET.register_namespace('UDF', UDF)


class Refused(Exception):
    pass


def text(node, path):
    found = node.find(path)
    return (found.text or '').strip() if found is not None else ''


def parse_date(value, default):
    value = (value or '').strip()
    if not value:
        return default
    for fmt in ('%Y%m%d', '%d-%b-%Y', '%d-%m-%Y', '%d/%m/%Y', '%Y-%m-%d'):
        try:
            return datetime.strptime(value, fmt).date()
        except ValueError:
            pass
    raise Refused('cannot read the date %r' % value)


def money(value):
    return '%.2f' % value


def add(parent, tag, value):
    ET.SubElement(parent, tag).text = str(value)


def company_of(data, name):
    if not name:
        return data['companies'][0]
    for company in data['companies']:
        if company['name'].lower() == name.lower():
            return company
    raise Refused('company %r is not loaded' % name)


def ledger(company, name):
    for entry in company['ledgers']:
        if entry['name'] == name:
            return entry
    raise Refused('ledger %r does not exist' % name)


def party_type(entry):
    return {'Sundry Debtors': 'Customer', 'Sundry Creditors': 'Vendor'}.get(entry.get('parent'), '')


def gst(company, party, amount, rate):
    """(CGST, SGST, IGST) rates and amounts: central and state halves within the company's state, else integrated."""
    if party.get('statecode') == company['statecode']:
        half = round(amount * rate / 200.0, 2)
        return (rate / 2.0, rate / 2.0, 0), (half, half, 0)
    return (0, 0, rate), (0, 0, round(amount * rate / 100.0, 2))


def vouchers(company, request, kind):
    statics = request.find('.//STATICVARIABLES')
    statics = statics if statics is not None else ET.Element('STATICVARIABLES')
    start = parse_date(text(statics, 'SVFROMDATE'), date.min)
    end = parse_date(text(statics, 'SVTODATE'), date.max)
    for entry in company['vouchers']:
        if kind(entry) and start <= date.fromisoformat(entry['date']) <= end:
            yield entry


def current_company(data, request):
    if text(request, 'HEADER/ID') != '$$CurrentCompany':
        raise Refused('function %r is not known' % text(request, 'HEADER/ID'))
    envelope = ET.Element('ENVELOPE')
    add(ET.SubElement(ET.SubElement(envelope, 'BODY'), 'DATA'), 'RESULT', data['companies'][0]['name'])
    return envelope


def collection(data, request):
    wanted = text(request, 'HEADER/ID')
    defined = [c for c in request.iter('COLLECTION') if (c.get('NAME') or '').strip().lower() == wanted.lower()]
    if not wanted or not defined:
        raise Refused('collection %r is not defined' % wanted)
    kind = text(defined[0], 'TYPE') or 'Ledger'
    if kind.lower() != 'ledger':
        raise Refused('collections of %s are not kept here' % kind)
    groups = {(g.text or '').strip() for g in defined[0].findall('CHILDOF')}
    company = company_of(data, text(request, './/STATICVARIABLES/SVCURRENTCOMPANY'))
    envelope = ET.Element('ENVELOPE')
    found = ET.SubElement(ET.SubElement(ET.SubElement(envelope, 'BODY'), 'DATA'), 'COLLECTION')
    for entry in company['ledgers']:
        if groups and entry.get('parent') not in groups:
            continue
        node = ET.SubElement(found, 'LEDGER', NAME=entry['name'], GUID=entry['guid'])
        add(node, 'GUID', entry['guid'])
        add(node, 'PARENT', entry.get('parent', ''))
        for tag, key in (('LEDGERCOUNTRYISDCODE', 'isd'), ('LEDGERSTATECODE', 'statecode'), ('LEDSTATENAME', 'state'),
                         ('PARTYGSTIN', 'gstin'), ('GSTREGISTRATIONTYPE', 'regtype'), ('ADDRESS', 'address')):
            if key in entry:
                add(node, tag, entry[key])
        if 'gstrate' in entry:
            details = ET.SubElement(node, 'LEDGSTREGDETAILS.LIST')
            add(details, 'GSTAPPLICABLEFROM', entry['gstfrom'])
            add(details, 'GSTRATE', entry['gstrate'])
    return envelope


def tax_lines(node, company, party, amount, rate):
    rates, amounts = gst(company, party, amount, rate)
    for name, r, a in zip(('CGST', 'SGST', 'IGST'), rates, amounts):
        add(node, name + 'RATE', '%g' % r)
        add(node, name + 'AMOUNT', money(a))


def notes(data, request):
    company = company_of(data, '')
    wanted = text(request, './/STATICVARIABLES/VOUCHERTYPENAME').lower()
    envelope = ET.Element('ENVELOPE')
    found = ET.SubElement(envelope, 'DEBITCREDITNOTEENTITYCOLLECTION')
    for entry in vouchers(company, request, lambda v: v['type'].lower() == wanted):
        party = ledger(company, entry['party'])
        node = ET.SubElement(found, 'DEBITCREDITNOTEENTITYDETAILS')
        add(node, 'VOUCHERNUMBER', entry['number'])
        add(node, 'DATE', entry['date'].replace('-', ''))
        add(node, 'DEBITCREDITNOTENUMBER', entry['number'])
        master = 'DEBITCREDITNOTEMASTER.'
        for tag, value in (('PARTYNAME', party['name']), ('STATECODE', party.get('statecode', '')),
                           ('GSTNO', party.get('gstin', '')), ('GSTREGISTRATIONTYPE', party.get('regtype', '')),
                           ('DEBITCREDITNOTENUMBER', entry['number']), ('BILLNUMBER', entry['against']['number']),
                           ('BILLDATE', entry['against']['date'].replace('-', '')), ('PARTYTYPE', party_type(party)),
                           ('REASON', entry.get('reason', '')), ('ISINVOICE', 'Yes' if entry.get('invoice') else 'No')):
            add(node, master + tag, value)
        for item in entry.get('items', []):
            line = ET.SubElement(node, 'ALLINVENTORYENTRIES.LIST')
            for tag, value in (('STOCKITEMNAME', item['item']), ('ITEMNAME', item['item']), ('HSNCODE', item['hsn']),
                               ('BILLEDQTY', item['qty']), ('AMOUNT', money(item['amount']))):
                add(line, tag, value)
            tax_lines(line, company, party, item['amount'], item['rate'])
        for charge in entry.get('ledgers', []):
            line = ET.SubElement(node, 'LEDGERENTRIES.LIST')
            add(line, 'LEDGERNAME', ledger(company, charge['ledger'])['name'])
            add(line, 'QUANTITY', 0)
            add(line, 'LEDGERAMOUNT', money(charge['amount']))
            tax_lines(ET.SubElement(line, 'GSTDETAILS'), company, party, charge['amount'], charge['rate'])
    return envelope


def advances(data, request):
    company = company_of(data, '')
    envelope = ET.Element('ENVELOPE')
    found = ET.SubElement(ET.SubElement(ET.SubElement(envelope, 'BODY'), 'DATA'), 'COLLECTION')
    for entry in vouchers(company, request, lambda v: v['type'] == 'Receipt' and v.get('advance')):
        party = ledger(company, entry['party'])
        node = ET.SubElement(found, '{%s}SALEREGISTERGEPL.LIST' % UDF)
        day = entry['date'].replace('-', '')
        # The import checks that UDF:BOEDATEUDF is there and reads the date from BOEDATEUDF.
        add(node, '{%s}BOEDATEUDF' % UDF, day)
        for tag, value in (('BOEDATEUDF', day), ('GROUPINVOICENUMBER', entry['number']), ('BILLNO', entry['number']),
                           ('LEDGERGSTREGISTRATIONNUMBER', party.get('gstin', '')),
                           ('LEDGERGSTREGISTRATIONTYPE', party.get('regtype', '')), ('INVOICEVALUE', money(entry['amount'])),
                           ('PLACEOFSUPPLY', party.get('state', '')), ('ADVANCERCPTSTATE', party.get('state', ''))):
            add(node, tag, value)
        receipt = ET.SubElement(node, '{%s}ADVANCERRCIPTDETAILSGEPF' % UDF)
        add(receipt, 'ADVANCERCPTDOCUMENT', entry['number'])
        add(receipt, 'ADVANCERCPTAMOUNT', money(entry['amount']))
        rates, amounts = gst(company, party, entry['amount'], entry['rate'])
        for name, r, a in zip(('CGST', 'SGST', 'IGST'), rates, amounts):
            if r:
                tax = ET.SubElement(receipt, '{%s}ADVANCADJUSTTAXDETAILSGEPUF' % UDF)
                add(tax, 'ADVTAXCLASS', name)
                add(tax, 'ADVTAXRATE', '%g' % r)
                add(tax, 'ADVANCERCPTAMOUNT', money(a))
    return envelope


REPORTS = {'debitcreditnoteentitycollection': notes, 'saleregistersynero': advances}


def answer(body):
    try:
        request = ET.fromstring(body)
        with open(DATA, encoding='utf-8') as f:
            data = json.load(f)
        kind = text(request, 'HEADER/TYPE').lower()
        if kind == 'function':
            return current_company(data, request)
        if kind == 'collection':
            return collection(data, request)
        report = text(request, './/REQUESTDESC/REPORTNAME')
        if report.lower() in REPORTS:
            return REPORTS[report.lower()](data, request)
        raise Refused('report %r is not known' % report)
    except (Refused, ET.ParseError) as refused:
        envelope = ET.Element('ENVELOPE')
        add(envelope, 'LINEERROR', refused)
        return envelope


class Handler(BaseHTTPRequestHandler):
    def read_body(self):
        if 'chunked' in (self.headers.get('Transfer-Encoding') or '').lower():
            chunks = []
            while True:
                size = int(self.rfile.readline().split(b';')[0].strip() or b'0', 16)
                if size == 0:
                    while self.rfile.readline() not in (b'\r\n', b'\n', b''):
                        pass
                    return b''.join(chunks)
                chunks.append(self.rfile.read(size))
                self.rfile.readline()
        return self.rfile.read(int(self.headers.get('Content-Length') or 0))

    def do_POST(self):
        data = ET.tostring(answer(self.read_body()), encoding='utf-8')
        self.send_response(200)
        self.send_header('Content-Type', 'text/xml; charset=utf-8')
        self.send_header('Content-Length', str(len(data)))
        self.end_headers()
        self.wfile.write(data)

    def log_message(self, fmt, *args):
        sys.stderr.write('tally stand-in: ' + fmt % args + '\n')


if __name__ == '__main__':
    port = int(sys.argv[1] if len(sys.argv) > 1 else os.environ.get('TALLY_PORT', 9000))
    ThreadingHTTPServer(('127.0.0.1', port), Handler).serve_forever()
