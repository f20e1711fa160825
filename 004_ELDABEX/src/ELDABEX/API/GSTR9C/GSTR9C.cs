/*
 * Declares plain data classes that Newtonsoft.Json maps to and from nested JSON objects.
 * Certificate holds cert_data, cert_text and an errors list. Its cert_text nests CertTextPartb12,
 * which gathers the sections, qualifications and signature, while Table5, Table14, Table16 and the
 * four-amount classes carry numeric fields. Each class has only a parameterless constructor and
 * properties backed by private fields, so the serializer builds an empty object and then assigns
 * each matching key through the setters. No class validates or computes anything, so any
 * consistency between fields is left to callers.
 */
using System;
using System.Collections.Generic;
using Newtonsoft.Json;

namespace ELDABEX.API.GSTR9C
{
    /// <summary>
    /// Holds one qualification as a pair of strings. CertTextPartb12 keeps these in a list, so a
    /// certificate may carry none, one or many, and that list is null when the JSON has no
    /// qualifications key.
    /// </summary>
    public class Qualification2
    {
        private string _qual_type;
        private string _value;

        public Qualification2() { }

        public string qual_type
        {
            get { return _qual_type; }
            set { _qual_type = value; }
        }

        public string value
        {
            get { return _value; }
            // Inside this setter, value is the implicit setter parameter, not the property of the
            // same name, so the assignment stores the incoming string instead of reading the
            // property back.
            set { _value = value; }
        }


    }
    /// <summary>
    /// Groups the signatory's details as free strings that are stored exactly as given, with no
    /// checks.
    /// </summary>
    public class Signature
    {
        /// <summary>
        /// The date is kept as text and never parsed, so whatever layout the JSON uses passes
        /// through unchanged, and a malformed date is not caught here.
        /// </summary>
        private string _date;
        private string _fullAddress;
        private string _place;
        private string _nameOfTheSignatory;
        private string _membershipNo;
        /// <summary>
        /// line0 sits beside the named fields as one more free-text entry. Section1, Section2,
        /// Sec3a, Sec3b and Section4 also use lineN keys, so these values are matched purely by key
        /// name, not by position.
        /// </summary>
        private string _line0;

        public Signature() { }

        public string date
        {
            get { return _date; }
            set { _date = value; }
        }

        public string fullAddress
        {
            get { return _fullAddress; }
            set { _fullAddress = value; }
        }

        public string place
        {
            get { return _place; }
            set { _place = value; }
        }

        public string nameOfTheSignatory
        {
            get { return _nameOfTheSignatory; }
            set { _nameOfTheSignatory = value; }
        }

        public string membershipNo
        {
            get { return _membershipNo; }
            set { _membershipNo = value; }
        }

        public string line0
        {
            get { return _line0; }
            set { _line0 = value; }
        }
    }


    /// <summary>
    /// Holds four text lines keyed line0 to line3. The order of the keys in incoming JSON does not
    /// matter, because each value is assigned by name. A missing key leaves its line null.
    /// </summary>
    public class Section1
    {
        private string _line3;
        private string _line2;
        private string _line1;
        private string _line0;

        public Section1() { }

        public string line3
        {
            get { return _line3; }
            set { _line3 = value; }
        }

        public string line2
        {
            get { return _line2; }
            set { _line2 = value; }
        }

        public string line1
        {
            get { return _line1; }
            set { _line1 = value; }
        }

        public string line0
        {
            get { return _line0; }
            set { _line0 = value; }
        }
       
    }
    /// <summary>
    /// Two text lines, line0 and line1. Either one stays null when its key is absent.
    /// </summary>
    public class Section2
    {
        private string _line1;
        private string _line0;

        public Section2() { }

        public string line1
        {
            get { return _line1; }
            set { _line1 = value; }
        }

        public string line0
        {
            get { return _line0; }
            set { _line0 = value; }
        }

    }
    /// <summary>
    /// Has the same four-line shape as Section1 but is a separate type, so the two can be changed
    /// independently and are not interchangeable in code.
    /// </summary>
    public class Sec3b
    {
        private string _line3;
        private string _line2;
        private string _line1;
        private string _line0;

        public Sec3b() { }

        public string line3
        {
            get { return _line3; }
            set { _line3 = value; }
        }

        public string line2
        {
            get { return _line2; }
            set { _line2 = value; }
        }

        public string line1
        {
            get { return _line1; }
            set { _line1 = value; }
        }

        public string line0
        {
            get { return _line0; }
            set { _line0 = value; }
        }

    }
    /// <summary>
    /// A single text line, nested inside Section3 under the key sec_3a.
    /// </summary>
    public class Sec3a
    {
        private string _line0;

        public Sec3a() { }


        public string line0
        {
            get { return _line0; }
            set { _line0 = value; }
        }

    }
    /// <summary>
    /// Nests Sec3b and Sec3a under the keys sec_3b and sec_3a. Both start null, so code that reads
    /// section3.sec_3a.line0 must check each level when the JSON left a part out.
    /// </summary>
    public class Section3
    {
        /// <summary>
        /// Fields without an access modifier are private by C# default, the same as the explicitly
        /// private fields elsewhere in this file.
        /// </summary>
        Sec3b _sec_3b;
        Sec3a _sec_3a;

        public Section3() { }

        public Sec3b sec_3b
        {
            get { return _sec_3b; }
            set { _sec_3b = value; }
        }

        public Sec3a sec_3a
        {
            get { return _sec_3a; }
            set { _sec_3a = value; }
        }

    }
    /// <summary>
    /// A single text line. It is the smallest of the numbered sections.
    /// </summary>
    public class Section4
    {
        private string _line0;
        public Section4() { }

        public string line0
        {
            get { return _line0; }
            set { _line0 = value; }
        }
    }
    /// <summary>
    /// Collects the parts of one certificate text: the numbered sections, the qualifications list
    /// and the signature. The constructor creates none of them, so each stays null until it is
    /// assigned or read from JSON.
    /// </summary>
    public class CertTextPartb12
    {
        Section5 _section5;
        List<Qualification2> _qualifications;
        Signature _signature;
        Section1 _section1;
        Section2 _section2;
        Section3 _section3;
        Section4 _section4;
        public CertTextPartb12() { }

        public Section5 section5
        {
            get { return _section5; }
            set { _section5 = value; }
        }

        public List<Qualification2> qualifications
        {
            get { return _qualifications; }
            set { _qualifications = value; }
        }

        public Signature signature
        {
            get { return _signature; }
            set { _signature = value; }
        }

        public Section1 section1
        {
            get { return _section1; }
            set { _section1 = value; }
        }

        public Section2 section2
        {
            get { return _section2; }
            set { _section2 = value; }
        }

        public Section3 section3
        {
            get { return _section3; }
            set { _section3 = value; }
        }

        public Section4 section4
        {
            get { return _section4; }
            set { _section4 = value; }
        }
    }
    /// <summary>
    /// Wraps a CertTextPartb12 under the JSON key cert_text_partb1. That key comes from the
    /// property name, not the class name, so renaming this property changes the key on the wire.
    /// </summary>
    public class CertText
    {
        CertTextPartb12 _cert_text_partb1;
        public CertText() { }

        public CertTextPartb12 cert_text_partb1
        {
            get { return _cert_text_partb1; }
            set { _cert_text_partb1 = value; }

        }

    }
    /// <summary>
    /// The top-level holder that ties cert_data, cert_text and an errors list together. This errors
    /// list is separate from the ones on Table5, Table14 and Table16, so errors at each level come
    /// from their own key.
    /// </summary>
    public class Certificate
    {
        CertData _cert_data;
        CertText _cert_text;
        List<Error> _errors;
        public Certificate() { }

        public CertData cert_data
        {
            get { return _cert_data; }
            set { _cert_data = value; }
        }

        public CertText cert_text
        {
            get { return _cert_text; }
            set { _cert_text = value; }
        }

        public List<Error> errors
        {
            get { return _errors; }
            set { _errors = value; }
        }

    }
    /// <summary>
    /// A name plus an addr object. Both are null until supplied.
    /// </summary>
    public class ConductedBy { 
        private string _name;
        private Addr _addr;

        public ConductedBy() { }

        public string name
        {
            get { return _name; }
            set { _name = value; }
        }

        public Addr addr
        {
            get { return _addr; }
            set { _addr = value; }
        }
    }
    /// <summary>
    /// Holds audit_typ and audit_date as strings, plus the conducted_by party. As with
    /// Signature.date, audit_date is not parsed, so its format is whatever the source supplies.
    /// </summary>
    public class CertTextpartb2
    {
        private string _audit_typ;
        private string _audit_date;
        ConductedBy _conducted_by;
        public CertTextpartb2() { }

        public string audit_typ
        {
            get { return _audit_typ; }
            set { _audit_typ = value; }

        }

        public string audit_date
        {
            get { return _audit_date; }
            set { _audit_date = value; }

        }

        public ConductedBy conducted_by
        {
            get { return _conducted_by; }
            set { _conducted_by = value; }

        }


    }
    /// <summary>
    /// Carries eighteen Double amounts and an errors list. Because Double is a value type, a key
    /// missing from the JSON leaves its property at 0, so after deserialization an absent amount
    /// cannot be told apart from a real zero. For example, {"turnovr": 500} yields turnovr 500 and
    /// every other amount 0.
    /// </summary>
    public class Table5
    {
        private Double _turnovr_apr_jun;
        private Double _unrec_turnovr;
        private Double _adj_turn_fef;
        private Double _unadj_adv_beg;
        private Double _crd_nts_issued;
        private Double _unbil_rev_beg;
        private Double _unbil_rev_end;
        private Double _turnovr_comp;
        private Double _dmd_sup;
        private Double _adj_turn_othrsn;
        private Double _turnovr;
        private Double _adj_dta;
        private Double _annul_turn_adj;
        private Double _trd_dis;
        private Double _crd_note_acc;
        private Double _unadj_adv_end;
        private Double _adj_turn_sec;
        private Double _annul_turn_decl;
        private List<Error> _errors;
        public Table5() { }

        /// <summary>
        /// Unattributed properties use their C# names as JSON keys. Renaming one such as turnovr
        /// therefore changes its key, while Newtonsoft still matches keys case-insensitively when
        /// reading.
        /// </summary>
        public Double turnovr_apr_jun { get { return _turnovr_apr_jun; } set { _turnovr_apr_jun = value; } }
        public Double unrec_turnovr { get { return _unrec_turnovr; } set { _unrec_turnovr = value; } }
        public Double adj_turn_fef { get { return _adj_turn_fef; } set { _adj_turn_fef = value; } }
        public Double unadj_adv_beg { get { return _unadj_adv_beg; } set { _unadj_adv_beg = value; } }
        public Double crd_nts_issued { get { return _crd_nts_issued; } set { _crd_nts_issued = value; } }
        public Double unbil_rev_beg { get { return _unbil_rev_beg; } set { _unbil_rev_beg = value; } }
        public Double unbil_rev_end { get { return _unbil_rev_end; } set { _unbil_rev_end = value; } }
        public Double turnovr_comp { get { return _turnovr_comp; } set { _turnovr_comp = value; } }
        /// <summary>
        /// The attribute keeps the key dmd_sup while C# code uses DemandSupplies. The property can
        /// be renamed only while the attribute stays; AdjDta and TradeDiscount below follow the
        /// same rule.
        /// </summary>
        [JsonProperty("dmd_sup")]
        public Double DemandSupplies { get { return _dmd_sup; } set { _dmd_sup = value; } }
        public Double adj_turn_othrsn { get { return _adj_turn_othrsn; } set { _adj_turn_othrsn = value; } }
        public Double turnovr { get { return _turnovr; } set { _turnovr = value; } }
        [JsonProperty("adj_dta")]
        public Double AdjDta { get { return _adj_dta; } set { _adj_dta = value; } }
        public Double annul_turn_adj { get { return _annul_turn_adj; } set { _annul_turn_adj = value; } }
        [JsonProperty("trd_dis")]
        public Double TradeDiscount { get { return _trd_dis; } set { _trd_dis = value; } }
        public Double crd_note_acc { get { return _crd_note_acc; } set { _crd_note_acc = value; } }
        public Double unadj_adv_end { get { return _unadj_adv_end; } set { _unadj_adv_end = value; } }
        public Double adj_turn_sec { get { return _adj_turn_sec; } set { _adj_turn_sec = value; } }
        public Double annul_turn_decl { get { return _annul_turn_decl; } set { _annul_turn_decl = value; } }
        /// <summary>
        /// Null unless the JSON includes an errors array. An empty array yields an empty list, so
        /// callers must handle both null and empty.
        /// </summary>
        public List<Error> errors { get { return _errors; } set { _errors = value; } }
    }
    /// <summary>
    /// ItcClaim, TotEligItc and UnrecItc each wrap a single itc_avail amount. They share a shape
    /// but are separate types, so Table14 places each under its own key and they cannot be swapped
    /// in code.
    /// </summary>
    public class ItcClaim
    {
        /// <summary>
        /// The field is declared Double and the property double. These are the same type, so no
        /// conversion takes place.
        /// </summary>
        private Double _itc_avail;
        public ItcClaim() { }

        public double itc_avail
        {
            get { return _itc_avail; }
            set { _itc_avail = value; }
        }
    }
    public class TotEligItc
    {
        private Double _itc_avail;
        public TotEligItc() { }

        public double itc_avail
        {
            get { return _itc_avail; }
            set { _itc_avail = value; }
        }
    }
    public class UnrecItc
    {
        private Double _itc_avail;
        public UnrecItc() { }

        public double itc_avail
        {
            get { return _itc_avail; }
            set { _itc_avail = value; }
        }    
    }
    /// <summary>
    /// One row of Table14.items. Value, ItcAmount and Description map to the short keys val,
    /// itc_amt and desc, while itc_avail keeps its own name as its key.
    /// </summary>
    public class Item
    {
        private Double _val;
        private Double _itc_amt;
        private Double _itc_avail;
        private string _desc;

        public Item() { }

        [JsonProperty("val")]
        public double Value
        {
            get { return _val; }
            set { _val = value; }
        }
        [JsonProperty("itc_amt")]
        public double ItcAmount
        {
            get { return _itc_amt; }
            set { _itc_amt = value; }
        }
        public double itc_avail
        {
            get { return _itc_avail; }
            set { _itc_avail = value; }
        }
        [JsonProperty("desc")]
        public string Description
        {
            get { return _desc; }
            set { _desc = value; }
        }
    }
    /// <summary>
    /// Combines three single-amount wrappers with a list of Item rows and its own errors list.
    /// Nothing here sums the items or compares them with itc_claim, tot_elig_itc or unrec_itc, so
    /// any such totals must be worked out by callers.
    /// </summary>
    public class Table14
    {
        private ItcClaim _itc_claim;
        private TotEligItc _tot_elig_itc;
        private UnrecItc _unrec_itc;
        private List<Item> _items;
        private List<Error> _errors;
        public Table14() { }

        public ItcClaim itc_claim
        {
            get { return _itc_claim; }
            set { _itc_claim = value; }
        }

        public TotEligItc tot_elig_itc
        {
            get { return _tot_elig_itc; }
            set { _tot_elig_itc = value; }
        }

        public UnrecItc unrec_itc
        {
            get { return _unrec_itc; }
            set { _unrec_itc = value; }
        }

        public List<Item> items
        {
            get { return _items; }
            set { _items = value; }
        }

        public List<Error> errors
        {
            get { return _errors; }
            set { _errors = value; }
        }
    }
    /// <summary>
    /// Holds the amounts Sgst, Cgst, Igst, Cess and Penalty, plus inter and an errors list. All of
    /// them default to 0 when their key is absent.
    /// </summary>
    public class Table16
    {
        private Double _sgst;
        private Double _inter;
        private Double _pen;
        private Double _cgst;
        private Double _cess;
        private Double _igst;
        private List<Error> _errors;

        public Table16() { }

        [JsonProperty("sgst")]
        public double Sgst
        {
            get { return _sgst; }
            set { _sgst = value; }
        }

        /// <summary>
        /// This property has no attribute, so its key is its own name, inter. The other amounts in
        /// this class map PascalCase names to lowercase keys.
        /// </summary>
        public double inter
        {
            get { return _inter; }
            set { _inter = value; }
        }
        [JsonProperty("pen")]
        public double Penalty
        {
            get { return _pen; }
            set { _pen = value; }
        }
        [JsonProperty("cgst")]
        public double Cgst
        {
            get { return _cgst; }
            set { _cgst = value; }
        }
        [JsonProperty("cess")]
        public double Cess
        {
            get { return _cess; }
            set { _cess = value; }
        }
        [JsonProperty("igst")]
        public double Igst
        {
            get { return _igst; }
            set { _igst = value; }
        }
        public List<Error> errors
        {
            get { return _errors; }
            set { _errors = value; }
        }
    }
    /// <summary>
    /// OtherTax, TotAmtPayable, LateFee and TotAmtPaid share the same four amounts under the keys
    /// sgst, cgst, cess and igst. No base type links them, so a change to that shape has to be
    /// repeated by hand in each class.
    /// </summary>
    public class OtherTax
    {
        private Double _sgst;
        private Double _cgst;
        private Double _cess;
        private Double _igst;

        public OtherTax() { }

        [JsonProperty("sgst")]
        public double Sgst
        {
            get { return _sgst; }
            set { _sgst = value; }
        }

        [JsonProperty("cgst")]
        public double Cgst
        {
            get { return _cgst; }
            set { _cgst = value; }
        }
        [JsonProperty("cess")]
        public double Cess
        {
            get { return _cess; }
            set { _cess = value; }
        }
        [JsonProperty("igst")]
        public double Igst
        {
            get { return _igst; }
            set { _igst = value; }
        }
    }
    /// <summary>
    /// The same four-amount shape as OtherTax, as its own type.
    /// </summary>
    public class TotAmtPayable
    {
        private Double _sgst;
        private Double _cgst;
        private Double _cess;
        private Double _igst;

        public TotAmtPayable() { }

        [JsonProperty("sgst")]
        public double Sgst
        {
            get { return _sgst; }
            set { _sgst = value; }
        }

        [JsonProperty("cgst")]
        public double Cgst
        {
            get { return _cgst; }
            set { _cgst = value; }
        }
        [JsonProperty("cess")]
        public double Cess
        {
            get { return _cess; }
            set { _cess = value; }
        }
        [JsonProperty("igst")]
        public double Igst
        {
            get { return _igst; }
            set { _igst = value; }
        }
    }
    /// <summary>
    /// The same four-amount shape again, kept as a distinct type.
    /// </summary>
    public class LateFee
    {
        private Double _sgst;
        private Double _cgst;
        private Double _cess;
        private Double _igst;

        public LateFee() { }

        [JsonProperty("sgst")]
        public double Sgst
        {
            get { return _sgst; }
            set { _sgst = value; }
        }

        [JsonProperty("cgst")]
        public double Cgst
        {
            get { return _cgst; }
            set { _cgst = value; }
        }
        [JsonProperty("cess")]
        public double Cess
        {
            get { return _cess; }
            set { _cess = value; }
        }
        [JsonProperty("igst")]
        public double Igst
        {
            get { return _igst; }
            set { _igst = value; }
        }
    }
    /// <summary>
    /// Adds tax_val and a Description to the four tax amounts. No amount is derived here: tax_val
    /// 1000 with igst 180 is stored as given, and igst is not recomputed if tax_val later changes.
    /// </summary>
    public class Rate
    {
        private Double _sgst;
        private Double _cgst;
        private Double _cess;
        private Double _tax_val;
        private Double _igst;
        private string _desc;

        public Rate() { }

        [JsonProperty("sgst")]
        public double Sgst
        {
            get { return _sgst; }
            set { _sgst = value; }
        }

        [JsonProperty("cgst")]
        public double Cgst
        {
            get { return _cgst; }
            set { _cgst = value; }
        }
        [JsonProperty("cess")]
        public double Cess
        {
            get { return _cess; }
            set { _cess = value; }
        }
        /// <summary>
        /// Unattributed, so its JSON key is tax_val, unlike its attributed neighbours.
        /// </summary>
        public double tax_val
        {
            get { return _tax_val; }
            set { _tax_val = value; }
        }
        [JsonProperty("igst")]
        public double Igst
        {
            get { return _igst; }
            set { _igst = value; }
        }
        [JsonProperty("desc")]
        public string Description
        {
            get { return _desc; }
            set { _desc = value; }
        }
    }
    /// <summary>
    /// The last copy of the four-amount shape. Its values are independent of TotAmtPayable, and
    /// nothing here compares what was paid with what is payable.
    /// </summary>
    public class TotAmtPaid
    {
        private Double _sgst;
        private Double _cgst;
        private Double _cess;
        private Double _igst;

        public TotAmtPaid() { }

        [JsonProperty("sgst")]
        public double Sgst
        {
            get { return _sgst; }
            set { _sgst = value; }
        }

        [JsonProperty("cgst")]
        public double Cgst
        {
            get { return _cgst; }
            set { _cgst = value; }
        }
        [JsonProperty("cess")]
        public double Cess
        {
            get { return _cess; }
            set { _cess = value; }
        }
        [JsonProperty("igst")]
        public double Igst
        {
            get { return _igst; }
            set { _igst = value; }
        }
    }
}
