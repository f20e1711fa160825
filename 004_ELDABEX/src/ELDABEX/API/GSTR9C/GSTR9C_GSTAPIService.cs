/*
 * Plain data holders for a GSTR9C summary: each class wraps private fields in public get/set
 * properties with no logic, validation or defaults, so every string, nested object and list starts
 * out null. The classes nest into a tree. GSTR9C_GetSumm_Gstr9cdata holds audited data, a
 * certificate and a signature string. The certificate splits into cert_data and cert_text, and
 * cert_text splits into two parts whose sections, qualification lists and signature blocks are the
 * small classes here. Under Json.NET's default name matching, the lowercase underscore property
 * names act as the JSON keys, so renaming a property changes the key it binds to.
 */
using System.Collections.Generic;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Net.Http.Formatting;
using ELDABEX.API.Interface;
using ELDABEX.API;
using ELDABEX.AUTH.APIService;
using ELDABEX.AUTH.APIModel;
using Newtonsoft.Json;
using ELDABEX.AUTH.APIModel.Request;
using System.Web;
using JsonFormatterPlus;
using System.Windows.Forms;
using System.IO.Compression;
using ICSharpCode.SharpZipLib.Zip.Compression;
using ICSharpCode.SharpZipLib.Zip.Compression.Streams;
using ELDABEX.COMMON;

namespace ELDABEX.API.GSTR9C
{
    /// <summary>
    /// Header fields of the certificate. Every date here (bal_sheet_date, beg_date, end_date,
    /// cash_from_date, cash_to_date, date) is a plain string, so no format is parsed or checked and
    /// whatever text is set is kept unchanged.
    /// </summary>
    public class GSTR9C_GetSumm_CertData
    {
        private string _pronoun;
        public string pronoun
        {
            get { return _pronoun; }
            set { _pronoun = value; }
        }
        private string _bal_sheet_date;
        public string bal_sheet_date
        {
            get { return _bal_sheet_date; }
            set { _bal_sheet_date = value; }
        }
        private string _acc_typ;
        public string acc_typ
        {
            get { return _acc_typ; }
            set { _acc_typ = value; }
        }
        private string _beg_date;
        public string beg_date
        {
            get { return _beg_date; }
            set { _beg_date = value; }
        }
        private string _end_date;
        public string end_date
        {
            get { return _end_date; }
            set { _end_date = value; }
        }
        private string _cash_from_date;
        public string cash_from_date
        {
            get { return _cash_from_date; }
            set { _cash_from_date = value; }
        }
        private string _cash_to_date;
        public string cash_to_date
        {
            get { return _cash_to_date; }
            set { _cash_to_date = value; }
        }
        private string _taxpayer_name;
        public string taxpayer_name
        {
            get { return _taxpayer_name; }
            set { _taxpayer_name = value; }
        }
        /// <summary>
        /// Nested address object that stays null until set, so readers must check it before
        /// touching its members.
        /// </summary>
        private GSTR9C_GetSumm_Addr _addr;
        public GSTR9C_GetSumm_Addr addr
        {
            get { return _addr; }
            set { _addr = value; }
        }
        private string _doc_stat;
        public string doc_stat
        {
            get { return _doc_stat; }
            set { _doc_stat = value; }
        }
        private string _place;
        public string place
        {
            get { return _place; }
            set { _place = value; }
        }
        /// <summary>
        /// Signatory and membership number sit here under the short names signatory and mem_no,
        /// while the signature classes below carry the same kind of data as nameOfTheSignatory and
        /// membershipNo, so they bind to different keys.
        /// </summary>
        private string _signatory;
        public string signatory
        {
            get { return _signatory; }
            set { _signatory = value; }
        }
        private string _mem_no;
        public string mem_no
        {
            get { return _mem_no; }
            set { _mem_no = value; }
        }
        private string _date;
        public string date
        {
            get { return _date; }
            set { _date = value; }
        }
        /// <summary>
        /// Holds a GSTR9C_GetSumm_AuditAddr2 object, unlike the signature classes below, which keep
        /// the address as one flat fullAddress string.
        /// </summary>
        private GSTR9C_GetSumm_AuditAddr2 _audit_addr;
        public GSTR9C_GetSumm_AuditAddr2 audit_addr
        {
            get { return _audit_addr; }
            set { _audit_addr = value; }
        }
        /// <summary>
        /// The types here are GSTR9C_GetSumm_CertTextpartb1 and CertTextpartb2 (lowercase p, no
        /// trailing 2), not the CertTextPartb12 and CertTextPartb22 used by
        /// GSTR9C_GetSumm_CertText. The property names also differ from cert_text_partb1 by one
        /// underscore, so the two sets are separate fields of separate types and a caller must
        /// check which one it fills.
        /// </summary>
        private GSTR9C_GetSumm_CertTextpartb1 _cert_textpartb1;
        public GSTR9C_GetSumm_CertTextpartb1 cert_textpartb1
        {
            get { return _cert_textpartb1; }
            set { _cert_textpartb1 = value; }
        }
        private GSTR9C_GetSumm_CertTextpartb2 _cert_textpartb2;
        public GSTR9C_GetSumm_CertTextpartb2 cert_textpartb2
        {
            get { return _cert_textpartb2; }
            set { _cert_textpartb2 = value; }
        }
    }
    /// <summary>
    /// Four text lines, line0 to line3, of the first section of part B1; nothing but the property
    /// name ties a line to its place.
    /// </summary>
    public class GSTR9C_GetSumm_Section1
    {
        private string _line0;
        public string line0
        {
            get { return _line0; }
            set { _line0 = value; }
        }
        private string _line1;
        public string line1
        {
            get { return _line1; }
            set { _line1 = value; }
        }
        private string _line2;
        public string line2
        {
            get { return _line2; }
            set { _line2 = value; }
        }
        private string _line3;
        public string line3
        {
            get { return _line3; }
            set { _line3 = value; }
        }
    }
    /// <summary>
    /// Two text lines of the second section of part B1.
    /// </summary>
    public class GSTR9C_GetSumm_Section2
    {
        private string _line0;
        public string line0
        {
            get { return _line0; }
            set { _line0 = value; }
        }
        private string _line1;
        public string line1
        {
            get { return _line1; }
            set { _line1 = value; }
        }
    }
    /// <summary>
    /// Single line of sub-section 3a, one of the two halves held by GSTR9C_GetSumm_Section3.
    /// </summary>
    public class GSTR9C_GetSumm_Sec3a
    {
        private string _line0;
        public string line0
        {
            get { return _line0; }
            set { _line0 = value; }
        }
    }
    /// <summary>
    /// Four lines of sub-section 3b, the other half held by GSTR9C_GetSumm_Section3.
    /// </summary>
    public class GSTR9C_GetSumm_Sec3b
    {
        private string _line0;
        public string line0
        {
            get { return _line0; }
            set { _line0 = value; }
        }
        private string _line1;
        public string line1
        {
            get { return _line1; }
            set { _line1 = value; }
        }
        private string _line2;
        public string line2
        {
            get { return _line2; }
            set { _line2 = value; }
        }
        private string _line3;
        public string line3
        {
            get { return _line3; }
            set { _line3 = value; }
        }
    }
    /// <summary>
    /// The only part B1 section that nests objects instead of holding strings. Both halves are null
    /// until assigned, so reading a line takes two null checks, e.g. section3.sec_3b.line2 fails if
    /// either section3 or sec_3b is null.
    /// </summary>
    public class GSTR9C_GetSumm_Section3
    {
        private GSTR9C_GetSumm_Sec3a _sec_3a;
        public GSTR9C_GetSumm_Sec3a sec_3a
        {
            get { return _sec_3a; }
            set { _sec_3a = value; }
        }
        private GSTR9C_GetSumm_Sec3b _sec_3b;
        public GSTR9C_GetSumm_Sec3b sec_3b
        {
            get { return _sec_3b; }
            set { _sec_3b = value; }
        }
    }
    /// <summary>
    /// One line of the fourth section of part B1.
    /// </summary>
    public class GSTR9C_GetSumm_Section4
    {
        private string _line0;
        public string line0
        {
            get { return _line0; }
            set { _line0 = value; }
        }
    }
    /// <summary>
    /// One line of the fifth section; part B2 has no counterpart to this class.
    /// </summary>
    public class GSTR9C_GetSumm_Section5
    {
        private string _line0;
        public string line0
        {
            get { return _line0; }
            set { _line0 = value; }
        }
    }
    /// <summary>
    /// One entry of part B1's qualifications list: qual_type is a free string and value is its
    /// text, with no set of allowed types enforced here.
    /// </summary>
    public class GSTR9C_GetSumm_Qualification3
    {
        private string _qual_type;
        public string qual_type
        {
            get { return _qual_type; }
            set { _qual_type = value; }
        }
        private string _value;
        public string value
        {
            // Inside the setter the bare identifier value is the implicit setter parameter, not
            // this property, so the line stores the incoming value; reaching the property itself
            // here would need this.value.
            get { return _value; }
            set { _value = value; }
        }
    }
    /// <summary>
    /// Signature block of part B1, holding a free text line, place, name, membership number, a
    /// string date and one full address string.
    /// </summary>
    public class GSTR9C_GetSumm_Signature
    {
        private string _line0;
        public string line0
        {
            get { return _line0; }
            set { _line0 = value; }
        }
        private string _place;
        public string place
        {
            get { return _place; }
            set { _place = value; }
        }
        private string _nameOfTheSignatory;
        public string nameOfTheSignatory
        {
            get { return _nameOfTheSignatory; }
            set { _nameOfTheSignatory = value; }
        }
        private string _membershipNo;
        public string membershipNo
        {
            get { return _membershipNo; }
            set { _membershipNo = value; }
        }
        private string _date;
        public string date
        {
            get { return _date; }
            set { _date = value; }
        }
        private string _fullAddress;
        public string fullAddress
        {
            get { return _fullAddress; }
            set { _fullAddress = value; }
        }
    }
    /// <summary>
    /// Part B1 of the certificate text, with five sections, a qualification list and a signature,
    /// each null until a caller sets it.
    /// </summary>
    public class GSTR9C_GetSumm_CertTextPartb12
    {
        private GSTR9C_GetSumm_Section1 _section1;
        public GSTR9C_GetSumm_Section1 section1
        {
            get { return _section1; }
            set { _section1 = value; }
        }
        private GSTR9C_GetSumm_Section2 _section2;
        public GSTR9C_GetSumm_Section2 section2
        {
            get { return _section2; }
            set { _section2 = value; }
        }
        private GSTR9C_GetSumm_Section3 _section3;
        public GSTR9C_GetSumm_Section3 section3
        {
            get { return _section3; }
            set { _section3 = value; }
        }
        private GSTR9C_GetSumm_Section4 _section4;
        public GSTR9C_GetSumm_Section4 section4
        {
            get { return _section4; }
            set { _section4 = value; }
        }
        private GSTR9C_GetSumm_Section5 _section5;
        public GSTR9C_GetSumm_Section5 section5
        {
            get { return _section5; }
            set { _section5 = value; }
        }
        /// <summary>
        /// The list is never created here. It stays null until a caller assigns one, so adding to a
        /// fresh object first needs qualifications = new
        /// List&lt;GSTR9C_GetSumm_Qualification3&gt;(), or the call throws NullReferenceException.
        /// </summary>
        private List<GSTR9C_GetSumm_Qualification3> _qualifications;
        public List<GSTR9C_GetSumm_Qualification3> qualifications
        {
            get { return _qualifications; }
            set { _qualifications = value; }
        }
        private GSTR9C_GetSumm_Signature _signature;
        public GSTR9C_GetSumm_Signature signature
        {
            get { return _signature; }
            set { _signature = value; }
        }
    }
    /// <summary>
    /// Section 1 of part B2 has five lines, line0 to line4, against four in
    /// GSTR9C_GetSumm_Section1, so the two classes are not interchangeable.
    /// </summary>
    public class GSTR9C_GetSumm_Section12
    {
        private string _line0;
        public string line0
        {
            get { return _line0; }
            set { _line0 = value; }
        }
        private string _line1;
        public string line1
        {
            get { return _line1; }
            set { _line1 = value; }
        }
        private string _line2;
        public string line2
        {
            get { return _line2; }
            set { _line2 = value; }
        }
        private string _line3;
        public string line3
        {
            get { return _line3; }
            set { _line3 = value; }
        }
        private string _line4;
        public string line4
        {
            get { return _line4; }
            set { _line4 = value; }
        }
    }
    /// <summary>
    /// Two lines of section 2 of part B2, the same shape as GSTR9C_GetSumm_Section2 but a distinct
    /// type.
    /// </summary>
    public class GSTR9C_GetSumm_Section22
    {
        private string _line0;
        public string line0
        {
            get { return _line0; }
            set { _line0 = value; }
        }
        private string _line1;
        public string line1
        {
            get { return _line1; }
            set { _line1 = value; }
        }
    }
    /// <summary>
    /// Section 3 of part B2 is a single line, where part B1 splits its section 3 into the 3a and 3b
    /// objects.
    /// </summary>
    public class GSTR9C_GetSumm_Section32
    {
        private string _line0;
        public string line0
        {
            get { return _line0; }
            set { _line0 = value; }
        }
    }
    /// <summary>
    /// One line of section 4 of part B2, the last section of that part.
    /// </summary>
    public class GSTR9C_GetSumm_Section42
    {
        private string _line0;
        public string line0
        {
            get { return _line0; }
            set { _line0 = value; }
        }
    }
    /// <summary>
    /// Same two fields as GSTR9C_GetSumm_Qualification3 but a distinct type, so moving an entry
    /// between the two parts' lists means copying qual_type and value into a new object.
    /// </summary>
    public class GSTR9C_GetSumm_Qualification4
    {
        private string _qual_type;
        public string qual_type
        {
            get { return _qual_type; }
            set { _qual_type = value; }
        }
        private string _value;
        public string value
        {
            get { return _value; }
            set { _value = value; }
        }
    }
    /// <summary>
    /// Same six fields as GSTR9C_GetSumm_Signature but a separate type, so a part B1 signature
    /// object cannot be assigned to part B2.
    /// </summary>
    public class GSTR9C_GetSumm_Signature2
    {
        private string _line0;
        public string line0
        {
            get { return _line0; }
            set { _line0 = value; }
        }
        private string _place;
        public string place
        {
            get { return _place; }
            set { _place = value; }
        }
        private string _nameOfTheSignatory;
        public string nameOfTheSignatory
        {
            get { return _nameOfTheSignatory; }
            set { _nameOfTheSignatory = value; }
        }
        private string _membershipNo;
        public string membershipNo
        {
            get { return _membershipNo; }
            set { _membershipNo = value; }
        }
        private string _date;
        public string date
        {
            get { return _date; }
            set { _date = value; }
        }
        private string _fullAddress;
        public string fullAddress
        {
            get { return _fullAddress; }
            set { _fullAddress = value; }
        }
    }
    /// <summary>
    /// Part B2 of the certificate text has four sections and no section5, with its own
    /// qualification list type and signature type. Its qualifications list is null by default, just
    /// like part B1's.
    /// </summary>
    public class GSTR9C_GetSumm_CertTextPartb22
    {
        private GSTR9C_GetSumm_Section12 _section1;
        public GSTR9C_GetSumm_Section12 section1
        {
            get { return _section1; }
            set { _section1 = value; }
        }
        private GSTR9C_GetSumm_Section22 _section2;
        public GSTR9C_GetSumm_Section22 section2
        {
            get { return _section2; }
            set { _section2 = value; }
        }
        private GSTR9C_GetSumm_Section32 _section3;
        public GSTR9C_GetSumm_Section32 section3
        {
            get { return _section3; }
            set { _section3 = value; }
        }
        private GSTR9C_GetSumm_Section42 _section4;
        public GSTR9C_GetSumm_Section42 section4
        {
            get { return _section4; }
            set { _section4 = value; }
        }
        /// <summary>
        /// Null until assigned; create the list before adding GSTR9C_GetSumm_Qualification4
        /// entries.
        /// </summary>
        private List<GSTR9C_GetSumm_Qualification4> _qualifications;
        public List<GSTR9C_GetSumm_Qualification4> qualifications
        {
            get { return _qualifications; }
            set { _qualifications = value; }
        }
        private GSTR9C_GetSumm_Signature2 _signature;
        public GSTR9C_GetSumm_Signature2 signature
        {
            get { return _signature; }
            set { _signature = value; }
        }
    }
    /// <summary>
    /// Groups the two certificate text parts. Either may be null, so code that walks
    /// cert_text_partb1.section1.line0 must check each level.
    /// </summary>
    public class GSTR9C_GetSumm_CertText
    {
        private GSTR9C_GetSumm_CertTextPartb12 _cert_text_partb1;
        public GSTR9C_GetSumm_CertTextPartb12 cert_text_partb1
        {
            get { return _cert_text_partb1; }
            set { _cert_text_partb1 = value; }
        }
        private GSTR9C_GetSumm_CertTextPartb22 _cert_text_partb2;
        public GSTR9C_GetSumm_CertTextPartb22 cert_text_partb2
        {
            get { return _cert_text_partb2; }
            set { _cert_text_partb2 = value; }
        }
    }
    /// <summary>
    /// Splits the certificate into header data (cert_data) and body text (cert_text), and both stay
    /// null until set.
    /// </summary>
    public class GSTR9C_GetSumm_Certificate
    {
        private GSTR9C_GetSumm_CertData _cert_data;
        public GSTR9C_GetSumm_CertData cert_data
        {
            get { return _cert_data; }
            set { _cert_data = value; }
        }
        private GSTR9C_GetSumm_CertText _cert_text;
        public GSTR9C_GetSumm_CertText cert_text
        {
            get { return _cert_text; }
            set { _cert_text = value; }
        }
    }
    /// <summary>
    /// Root of the tree. audited_sign is kept as an opaque string, and nothing here checks it or
    /// links it to the audited data or certificate.
    /// </summary>
    public class GSTR9C_GetSumm_Gstr9cdata
    {
        private GSTR9C_GetSumm_AuditedData _audited_data;
        public GSTR9C_GetSumm_AuditedData audited_data
        {
            get { return _audited_data; }
            set { _audited_data = value; }
        }
        private GSTR9C_GetSumm_Certificate _certificate;
        public GSTR9C_GetSumm_Certificate certificate
        {
            get { return _certificate; }
            set { _certificate = value; }
        }
        private string _audited_sign;
        public string audited_sign
        {
            get { return _audited_sign; }
            set { _audited_sign = value; }
        }
    }
    /// <summary>
    /// Names one document by doc_nam and doc_id, both plain strings with no format check.
    /// </summary>
    public class GSTR9C_GetSumm_BalanceSheet
    {
        private string _doc_nam;
        public string doc_nam
        {
            get { return _doc_nam; }
            set { _doc_nam = value; }
        }
        private string _doc_id;
        public string doc_id
        {
            get { return _doc_id; }
            set { _doc_id = value; }
        }
    }
    /// <summary>
    /// The same doc_nam and doc_id pair as GSTR9C_GetSumm_BalanceSheet, but a distinct type, so
    /// values cannot be assigned across the two.
    /// </summary>
    public class GSTR9C_GetSumm_Profitloss
    {
        private string _doc_nam;
        public string doc_nam
        {
            get { return _doc_nam; }
            set { _doc_nam = value; }
        }
        private string _doc_id;
        public string doc_id
        {
            get { return _doc_id; }
            set { _doc_id = value; }
        }
    }
    /// <summary>
    /// The same two-field document shape again, kept as its own type.
    /// </summary>
    public class GSTR9C_GetSumm_Otherdoc1
    {
        private string _doc_nam;
        public string doc_nam
        {
            get { return _doc_nam; }
            set { _doc_nam = value; }
        }
        private string _doc_id;
        public string doc_id
        {
            get { return _doc_id; }
            set { _doc_id = value; }
        }
    }
    /// <summary>
    /// The same two-field document shape, separate from GSTR9C_GetSumm_Otherdoc1 although the
    /// fields match.
    /// </summary>
    public class GSTR9C_GetSumm_Otherdoc2
    {
        private string _doc_nam;
        public string doc_nam
        {
            get { return _doc_nam; }
            set { _doc_nam = value; }
        }
        private string _doc_id;
        public string doc_id
        {
            get { return _doc_id; }
            set { _doc_id = value; }
        }
    }
}
