/*
 * Data holders for GSTR6 summaries, nested from GSTR6_SectionSummary downward. A section carries
 * its own totals, a cpty_sum list of GSTR6_CptySum rows, elglst and inelglst blocks that each hold
 * their own totals plus a list of per-ctin rows, and references to GSTR6_RefClaim, GSTR6_Latefee,
 * GSTR6_CreditMismatch and GSTR6_ItcDetails. Every property is a plain get/set over a private
 * field with no checks, so totals are stored as given and never recomputed from the rows beneath
 * them. Nothing ties a parent's rc or ttl_* values to its child list; whoever fills the objects
 * keeps them consistent. Unassigned lists and nested objects are null.
 */
using ELDABEX.API;
using ELDABEX.API.Codes;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

using System.Collections.Generic;
using System.Security.Cryptography;

namespace ELDABEX.API.GSTR6
{
    /// <summary>
    /// Holds one des string and four doubles, with no ctin, rc or row list, so it carries a single
    /// set of values rather than per-ctin rows.
    /// </summary>
    public class GSTR6_InelgItc
    {
        private string _des;
        /// <summary>
        /// The four doubles default to 0.0 when not set, so a missing value and an explicit zero
        /// read the same here, unlike the nullable fields of GSTR6_CptySum.
        /// </summary>
        private double _iamt;
        private double _camt;
        private double _samt;
        private double _csamt;

        public GSTR6_InelgItc() { }
        public string des {
            get {
                return _des;
            }
            set {
            _des = value;
            }
        }

        public double iamt {
            get {
                return _iamt;
            }
            set {
            _iamt = value;
            }
        }

        public double camt {
            get {
                return _camt;
            }
            set {
            _camt = value;
            }
        }

        public double samt {
            get {
                return _samt;
            }
            set {
            _samt = value;
            }
        }

        public double csamt {
            get {
                return _csamt;
            }
            set {
            _csamt = value;
            }
        }
    }

    /// <summary>
    /// Pairs error_msg and error_cd with three nested objects that start null, so a reader must
    /// check totalItc, elgItc and inelgItc for null before reading through them.
    /// </summary>
    public class GSTR6_ItcDetails
    {
        private string _errorMsg;
        private string _errorCd;
        /// <summary>
        /// The three nested objects are held independently: setting one does not touch the others,
        /// and nothing checks that their amounts agree.
        /// </summary>
        private GSTR6_TotalItc _totalItc;
        private GSTR6_ElgItc _elgItc;
        private GSTR6_InelgItc _inelgItc;

        public GSTR6_ItcDetails() { }
        public string error_msg {
            get {
                return _errorMsg;
            }
            set {
            _errorMsg = value;
            }
        }

        public string error_cd {
            get {
                return _errorCd;
            }
            set {
            _errorCd = value;
            }
        }

        public GSTR6_TotalItc totalItc {
            get {
                return _totalItc;
            }
            set {
            _totalItc = value;
            }
        }

        public GSTR6_ElgItc elgItc {
            get {
                return _elgItc;
            }
            set {
            _elgItc = value;
            }
        }

        public GSTR6_InelgItc inelgItc {
            get {
                return _inelgItc;
            }
            set {
            _inelgItc = value;
            }
        }
    }

    /// <summary>
    /// One row of GSTR6_SectionSummary.cpty_sum. It carries both chksum and checksum in separate
    /// fields, so setting one leaves the other unchanged, and readers must know which one was
    /// filled.
    /// </summary>
    public class GSTR6_CptySum
    {
        private string _ctin;
        private string _chksum;
        /// <summary>
        /// rc is an int, so values above int.MaxValue (2,147,483,647) cannot be stored, and an
        /// unset rc reads as 0.
        /// </summary>
        private int _rc;
        private double _val;
        /// <summary>
        /// The amounts (val, ttl_val, the tax heads and ttl_cess) are doubles and keep paise; rc is
        /// a count.
        /// </summary>
        private double _ttlVal;
        private double _ttlIgst;
        private double _ttlSgst;
        private double _ttlCgst;
        private double _ttlCess;
        private string _checksum;
        /// <summary>
        /// Nullable so that a missing ttl_inv (a count) or ttl_tax (an amount) stays null and is not
        /// written as 0, unlike the other fields, which default to zero.
        /// </summary>
        private int? _ttlInv;
        private double? _ttlTax;

        public GSTR6_CptySum() { }
        public string ctin {
            get {
                return _ctin;
            }
            set {
            _ctin = value;
            }
        }

        public string chksum {
            get {
                return _chksum;
            }
            set {
            _chksum = value;
            }
        }

        public int rc {
            get {
                return _rc;
            }
            set {
            _rc = value;
            }
        }

        public double val {
            get {
                return _val;
            }
            set {
            _val = value;
            }
        }

        public double ttl_val {
            get {
                return _ttlVal;
            }
            set {
            _ttlVal = value;
            }
        }

        public double ttl_igst {
            get {
                return _ttlIgst;
            }
            set {
            _ttlIgst = value;
            }
        }

        public double ttl_sgst {
            get {
                return _ttlSgst;
            }
            set {
            _ttlSgst = value;
            }
        }

        public double ttl_cgst {
            get {
                return _ttlCgst;
            }
            set {
            _ttlCgst = value;
            }
        }

        public double ttl_cess {
            get {
                return _ttlCess;
            }
            set {
            _ttlCess = value;
            }
        }

        public string checksum {
            get {
                return _checksum;
            }
            set {
            _checksum = value;
            }
        }

        /// <summary>
        /// A null ttl_inv means it was never set. Lifted int? arithmetic keeps the null: null + 5
        /// gives null, not 5, so use GetValueOrDefault() where a number is needed.
        /// </summary>
        public int? ttl_inv {
            get {
                return _ttlInv;
            }
            set {
            _ttlInv = value;
            }
        }

        /// <summary>
        /// ttl_tax follows the same rule as ttl_inv. With double?, any sum that meets a null
        /// becomes null, so totalling ttl_tax across rows yields null unless each value is
        /// defaulted first.
        /// </summary>
        public double? ttl_tax {
            get {
                return _ttlTax;
            }
            set {
            _ttlTax = value;
            }
        }
    }

    /// <summary>
    /// Has the same members as GSTR6_CptySum except chksum, ttl_inv and ttl_tax, and serves as the
    /// row type of GSTR6_Elglstsum.cpty_sum.
    /// </summary>
    public class GSTR6_CptySum2
    {
        private string _ctin;
        /// <summary>
        /// Only checksum exists here. Copying a GSTR6_CptySum into this type by member name carries
        /// checksum over but has nowhere to put chksum, ttl_inv or ttl_tax.
        /// </summary>
        private string _checksum;
        private int _rc;
        private double _val;
        private double _ttlVal;
        private double _ttlIgst;
        private double _ttlSgst;
        private double _ttlCgst;
        private double _ttlCess;

        public GSTR6_CptySum2() { }
        public string ctin {
            get {
                return _ctin;
            }
            set {
            _ctin = value;
            }
        }

        public string checksum {
            get {
                return _checksum;
            }
            set {
            _checksum = value;
            }
        }

        public int rc {
            get {
                return _rc;
            }
            set {
            _rc = value;
            }
        }

        public double val {
            get {
                return _val;
            }
            set {
            _val = value;
            }
        }

        public double ttl_val {
            get {
                return _ttlVal;
            }
            set {
            _ttlVal = value;
            }
        }

        public double ttl_igst {
            get {
                return _ttlIgst;
            }
            set {
            _ttlIgst = value;
            }
        }

        public double ttl_sgst {
            get {
                return _ttlSgst;
            }
            set {
            _ttlSgst = value;
            }
        }

        public double ttl_cgst {
            get {
                return _ttlCgst;
            }
            set {
            _ttlCgst = value;
            }
        }

        public double ttl_cess {
            get {
                return _ttlCess;
            }
            set {
            _ttlCess = value;
            }
        }
    }

    /// <summary>
    /// Totals for the elglst block of GSTR6_SectionSummary. ttl_igst, ttl_sgst, ttl_cgst and
    /// ttl_cess are stored, not summed from cpty_sum, so after editing a row the caller must update
    /// these fields too.
    /// </summary>
    public class GSTR6_Elglstsum
    {
        /// <summary>
        /// Totals are doubles, so decimal amounts such as 0.1 are held approximately. 0.1 + 0.2
        /// gives 0.30000000000000004, so comparing a stored total with a sum of rows needs rounding
        /// or a tolerance.
        /// </summary>
        private double _ttlIgst;
        private double _ttlSgst;
        private double _ttlCgst;
        private double _ttlCess;
        private int _rc;
        private double _val;
        private double _ttlVal;
        /// <summary>
        /// Starts null, so a block without rows may hold either a null list or an empty one, and
        /// readers must handle both.
        /// </summary>
        private System.Collections.Generic.List<GSTR6_CptySum2> _cptySum;

        public GSTR6_Elglstsum() { }
        public double ttl_igst {
            get {
                return _ttlIgst;
            }
            set {
            _ttlIgst = value;
            }
        }

        public double ttl_sgst {
            get {
                return _ttlSgst;
            }
            set {
            _ttlSgst = value;
            }
        }

        public double ttl_cgst {
            get {
                return _ttlCgst;
            }
            set {
            _ttlCgst = value;
            }
        }

        public double ttl_cess {
            get {
                return _ttlCess;
            }
            set {
            _ttlCess = value;
            }
        }

        /// <summary>
        /// rc is independent of cpty_sum.Count, and nothing here keeps the two equal.
        /// </summary>
        public int rc {
            get {
                return _rc;
            }
            set {
            _rc = value;
            }
        }

        public double val {
            get {
                return _val;
            }
            set {
            _val = value;
            }
        }

        public double ttl_val {
            get {
                return _ttlVal;
            }
            set {
            _ttlVal = value;
            }
        }

        public System.Collections.Generic.List<GSTR6_CptySum2> cpty_sum {
            get {
                return _cptySum;
            }
            set {
            _cptySum = value;
            }
        }
    }

    /// <summary>
    /// Matches GSTR6_CptySum2 member for member yet is a distinct type, so a
    /// List&lt;GSTR6_CptySum2&gt; cannot be assigned to GSTR6_Inelglstsum.cpty_sum without copying
    /// each row.
    /// </summary>
    public class GSTR6_CptySum3
    {
        private string _ctin;
        private string _checksum;
        private int _rc;
        private double _val;
        private double _ttlVal;
        private double _ttlIgst;
        private double _ttlSgst;
        private double _ttlCgst;
        private double _ttlCess;

        public GSTR6_CptySum3() { }
        public string ctin {
            get {
                return _ctin;
            }
            set {
            _ctin = value;
            }
        }

        public string checksum {
            get {
                return _checksum;
            }
            set {
            _checksum = value;
            }
        }

        public int rc {
            get {
                return _rc;
            }
            set {
            _rc = value;
            }
        }

        public double val {
            get {
                return _val;
            }
            set {
            _val = value;
            }
        }

        public double ttl_val {
            get {
                return _ttlVal;
            }
            set {
            _ttlVal = value;
            }
        }

        public double ttl_igst {
            get {
                return _ttlIgst;
            }
            set {
            _ttlIgst = value;
            }
        }

        public double ttl_sgst {
            get {
                return _ttlSgst;
            }
            set {
            _ttlSgst = value;
            }
        }

        public double ttl_cgst {
            get {
                return _ttlCgst;
            }
            set {
            _ttlCgst = value;
            }
        }

        public double ttl_cess {
            get {
                return _ttlCess;
            }
            set {
            _ttlCess = value;
            }
        }
    }

    /// <summary>
    /// Counterpart of GSTR6_Elglstsum for ineligible credit, with the same totals.
    /// </summary>
    public class GSTR6_Inelglstsum
    {
        private double _ttlIgst;
        private double _ttlSgst;
        private double _ttlCgst;
        private double _ttlCess;
        private int _rc;
        private double _val;
        private double _ttlVal;
        /// <summary>
        /// The row list is typed to GSTR6_CptySum3, which keeps this block's rows apart from
        /// elglst's at the type level. Like the other lists, it is null until assigned.
        /// </summary>
        private System.Collections.Generic.List<GSTR6_CptySum3> _cptySum;

        public GSTR6_Inelglstsum() { }
        public double ttl_igst {
            get {
                return _ttlIgst;
            }
            set {
            _ttlIgst = value;
            }
        }

        public double ttl_sgst {
            get {
                return _ttlSgst;
            }
            set {
            _ttlSgst = value;
            }
        }

        public double ttl_cgst {
            get {
                return _ttlCgst;
            }
            set {
            _ttlCgst = value;
            }
        }

        public double ttl_cess {
            get {
                return _ttlCess;
            }
            set {
            _ttlCess = value;
            }
        }

        /// <summary>
        /// As in GSTR6_Elglstsum, rc and the ttl_* values are kept by the caller, not derived from
        /// cpty_sum.
        /// </summary>
        public int rc {
            get {
                return _rc;
            }
            set {
            _rc = value;
            }
        }

        public double val {
            get {
                return _val;
            }
            set {
            _val = value;
            }
        }

        public double ttl_val {
            get {
                return _ttlVal;
            }
            set {
            _ttlVal = value;
            }
        }

        public System.Collections.Generic.List<GSTR6_CptySum3> cpty_sum {
            get {
                return _cptySum;
            }
            set {
            _cptySum = value;
            }
        }
    }

    /// <summary>
    /// The top of the nested summary: one section, named by sec_nm, that may carry flat totals, a
    /// cpty_sum list, and any of six nested blocks (elglst, inelglst, ref_claim, latefee,
    /// credit_mismatch, ItcDetails). All these fields coexist, so whoever fills the object decides
    /// which ones apply to a given sec_nm. Unfilled references stay null and unfilled numbers read
    /// as 0.
    /// </summary>
    public class GSTR6_SectionSummary
    {
        /// <summary>
        /// error_msg and error_cd sit beside the data fields. Nothing here clears the totals when
        /// an error is set, or the error when totals are set.
        /// </summary>
        private string _errorMsg;
        private string _errorCd;
        private string _secNm;
        /// <summary>
        /// As in GSTR6_CptySum, chksum and checksum are two separate fields, and writing one leaves
        /// the other as it was.
        /// </summary>
        private string _chksum;
        private int _rc;
        private double _val;
        private double _ttlVal;
        private double _ttlIgst;
        private double _ttlSgst;
        private double _ttlCgst;
        private double _ttlCess;
        /// <summary>
        /// This cpty_sum holds GSTR6_CptySum, the only row type with chksum, ttl_inv and ttl_tax.
        /// The elglst and inelglst blocks use their own row types.
        /// </summary>
        private System.Collections.Generic.List<GSTR6_CptySum> _cptySum;
        /// <summary>
        /// ctin, checksum, ttl_inv and ttl_tax repeat the per-row fields of GSTR6_CptySum at
        /// section level, so a section object can also hold one row's values directly.
        /// </summary>
        private string _ctin;
        private string _checksum;
        /// <summary>
        /// These are the only nullable numbers in this class. Check HasValue before reading .Value,
        /// which throws InvalidOperationException on null.
        /// </summary>
        private int? _ttlInv;
        private double? _ttlTax;
        /// <summary>
        /// elglst and inelglst are class instances held by reference. Assigning the same
        /// GSTR6_Elglstsum to two summaries shares one object, so a change made through one shows
        /// through the other.
        /// </summary>
        private GSTR6_Elglstsum _elglst;
        private GSTR6_Inelglstsum _inelglst;
        private GSTR6_RefClaim _refClaim;
        private GSTR6_Latefee _latefee;
        private GSTR6_CreditMismatch _creditMismatch;
        private GSTR6_ItcDetails _itcDetails;

        public GSTR6_SectionSummary() { }
        public string error_msg {
            get {
                return _errorMsg;
            }
            set {
            _errorMsg = value;
            }
        }

        public string error_cd {
            get {
                return _errorCd;
            }
            set {
            _errorCd = value;
            }
        }

        public string sec_nm {
            get {
                return _secNm;
            }
            set {
            _secNm = value;
            }
        }

        public string chksum {
            get {
                return _chksum;
            }
            set {
            _chksum = value;
            }
        }

        public int rc {
            get {
                return _rc;
            }
            set {
            _rc = value;
            }
        }

        public double val {
            get {
                return _val;
            }
            set {
            _val = value;
            }
        }

        public double ttl_val {
            get {
                return _ttlVal;
            }
            set {
            _ttlVal = value;
            }
        }

        public double ttl_igst {
            get {
                return _ttlIgst;
            }
            set {
            _ttlIgst = value;
            }
        }

        public double ttl_sgst {
            get {
                return _ttlSgst;
            }
            set {
            _ttlSgst = value;
            }
        }

        public double ttl_cgst {
            get {
                return _ttlCgst;
            }
            set {
            _ttlCgst = value;
            }
        }

        public double ttl_cess {
            get {
                return _ttlCess;
            }
            set {
            _ttlCess = value;
            }
        }

        public System.Collections.Generic.List<GSTR6_CptySum> cpty_sum {
            get {
                return _cptySum;
            }
            set {
            _cptySum = value;
            }
        }

        public string ctin {
            get {
                return _ctin;
            }
            set {
            _ctin = value;
            }
        }

        public string checksum {
            get {
                return _checksum;
            }
            set {
            _checksum = value;
            }
        }

        public int? ttl_inv {
            get {
                return _ttlInv;
            }
            set {
            _ttlInv = value;
            }
        }

        public double? ttl_tax {
            get {
                return _ttlTax;
            }
            set {
            _ttlTax = value;
            }
        }

        public GSTR6_Elglstsum elglst {
            get {
                return _elglst;
            }
            set {
            _elglst = value;
            }
        }

        public GSTR6_Inelglstsum inelglst {
            get {
                return _inelglst;
            }
            set {
            _inelglst = value;
            }
        }

        public GSTR6_RefClaim ref_claim {
            get {
                return _refClaim;
            }
            set {
            _refClaim = value;
            }
        }

        public GSTR6_Latefee latefee {
            get {
                return _latefee;
            }
            set {
            _latefee = value;
            }
        }

        public GSTR6_CreditMismatch credit_mismatch {
            get {
                return _creditMismatch;
            }
            set {
            _creditMismatch = value;
            }
        }

        /// <summary>
        /// Unlike every other property here, ItcDetails is Pascal-cased, so code or mappings that
        /// look members up by name must use this exact casing.
        /// </summary>
        public GSTR6_ItcDetails ItcDetails {
            get {
                return _itcDetails;
            }
            set {
            _itcDetails = value;
            }
        }
    }
}
