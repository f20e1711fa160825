/*
 * Data holders for a certificate record: CertData is the root, pointing to two text-part objects,
 * two address objects and a run of string fields, and CertTextpartb1 in turn holds a list of
 * Qualification entries and two more addresses. Every member is a plain get/set with no checks and
 * every constructor is empty, so nested objects and the qualifications list start null and each
 * pin_code starts at 0. Dates such as beg_date, end_date and bal_sheet_date are kept as String, so
 * no format is parsed or enforced here; any validity or ordering check belongs to the caller.
 */
using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR9C
{
    /// <summary>
    /// The Serializable attribute marks only this class among the types here for runtime
    /// serialization; it does not carry over to CertTextpartb1, which holds Qualification entries
    /// in a list.
    /// </summary>
    [Serializable()]
    public class Qualification
    {
        /// <summary>
        /// Auto-properties here, while the other classes wrap explicit backing fields; callers read
        /// and write both forms the same way.
        /// </summary>
        public string qual_type { get; set; }

        public string value { get; set; }
    }
    /// <summary>
    /// AddAddr, PrincipalAddr, AuditAddr and Addr have the same eight members but no shared base or
    /// interface, so one cannot be assigned to another; copying between them means moving each
    /// property by hand, and a member added to one does not appear in the others.
    /// </summary>
    public class AddAddr
    {
        #region Members

        private String _bno;
        private String _road;
        private String _city;
        private String _fno;
        private String _district;
        /// <summary>
        /// An int: an unset pin_code reads as 0, indistinguishable from an explicit 0, and the
        /// digits are stored as a number, so leading zeros are not kept.
        /// </summary>
        private int _pin_code;
        private String _state;
        private String _building;

        #endregion

        #region Accessors

        public String bno { get { return _bno; } set { _bno = value; } }
        public String road { get { return _road; } set { _road = value; } }
        public String city { get { return _city; } set { _city = value; } }
        public String fno { get { return _fno; } set { _fno = value; } }
        public String district { get { return _district; } set { _district = value; } }
        public int pin_code { get { return _pin_code; } set { _pin_code = value; } }
        public String state { get { return _state; } set { _state = value; } }
        public String building { get { return _building; } set { _building = value; } }
        #endregion

        #region Constructor
        public AddAddr()
        {

        }
        #endregion
    }
    /// <summary>
    /// Same layout as AddAddr; CertTextpartb1 holds one of each, so the two are told apart only by
    /// which property holds them, not by content.
    /// </summary>
    public class PrincipalAddr
    {
        #region Members

        private String _bno;
        private String _road;
        private String _city;
        private String _fno;
        private String _district;
        private int _pin_code;
        private String _state;
        private String _building;

        #endregion

        #region Accessors

        public String bno { get { return _bno; } set { _bno = value; } }
        public String road { get { return _road; } set { _road = value; } }
        public String city { get { return _city; } set { _city = value; } }
        public String fno { get { return _fno; } set { _fno = value; } }
        public String district { get { return _district; } set { _district = value; } }
        public int pin_code { get { return _pin_code; } set { _pin_code = value; } }
        public String state { get { return _state; } set { _state = value; } }
        public String building { get { return _building; } set { _building = value; } }

        #endregion

        #region Constructor
        public PrincipalAddr()
        {

        }

       #endregion
    }
   /// <summary>
   /// ishave and isagree are strings rather than bool, so how a yes or no is encoded is left to
   /// whoever fills them; any text, including null, is accepted.
   /// </summary>
   public class CertTextpartb1
    {
        #region Members

        private String _ishave;
        /// <summary>
        /// Starts null, not empty: a caller adding qualifications must create the list first, and a
        /// reader enumerating it must check for null.
        /// </summary>
        private List<Qualification> _qualifications;
        private AddAddr _add_addr;
        private String _isagree;
        private String _gstin;
        private PrincipalAddr _principal_addr;

       #endregion

        #region Accessors

        public String ishave { get { return _ishave; } set { _ishave = value; } }

        public List<Qualification> qualifications { get { return _qualifications; } set { _qualifications = value; } }
        public AddAddr add_addr { get { return _add_addr; } set { _add_addr = value; } }
        public String isagree { get { return _isagree; } set { _isagree = value; } }
        public String gstin { get { return _gstin; } set { _gstin = value; } }
        public PrincipalAddr principal_addr { get { return _principal_addr; } set { _principal_addr = value; } }

        #endregion

        #region Constructor
        public CertTextpartb1()
        {

        }

        #endregion
    }
    

    /// <summary>
    /// Same eight members as Addr; CertData keeps one of these in audit_addr and one of the other
    /// in addr.
    /// </summary>
    public class AuditAddr
    {
        #region Members

        private String _bno;
        private String _road;
        private String _city;
        private String _fno;
        private String _district;
        private int _pin_code;
        private String _state;
        private String _building;
        #endregion
        #region Accessors


        public String bno { get { return _bno; } set { _bno = value; } }
        public String road { get { return _road; } set { _road = value; } }
        public String city { get { return _city; } set { _city = value; } }
        public String fno { get { return _fno; } set { _fno = value; } }
        public String district { get { return _district; } set { _district = value; } }
        public int pin_code { get { return _pin_code; } set { _pin_code = value; } }
        public String state { get { return _state; } set { _state = value; } }
        public String building { get { return _building; } set { _building = value; } }
        #endregion



        #region Constructor
        public AuditAddr()
        {

        }
        #endregion
    }

    public class Addr
    {
        #region Members

        private String _bno;
        private String _road;
        private String _city;
        private String _fno;
        private String _district;
        private int _pin_code;
        private String _state;
        private String _building;

        #endregion

        #region Accessors

        public String bno { get { return _bno; } set { _bno = value; } }
        public String road { get { return _road; } set { _road = value; } }
        public String city { get { return _city; } set { _city = value; } }
        public String fno { get { return _fno; } set { _fno = value; } }
        public String district { get { return _district; } set { _district = value; } }
        public int pin_code { get { return _pin_code; } set { _pin_code = value; } }
        public String state { get { return _state; } set { _state = value; } }
        public String building { get { return _building; } set { _building = value; } }

        #endregion

        #region Constructor
        public Addr()
        {

        }

        #endregion
    }

    /// <summary>
    /// Root of the certificate record. Nothing ties related fields together: beg_date may come
    /// after end_date, or cash_from_date after cash_to_date, without any error, since each string
    /// is stored exactly as given.
    /// </summary>
    public class CertData
    {
        #region Members

        private String _end_date;
        private String _date;
        private String _acc_typ;
        /// <summary>
        /// Both text-part references are null on a new CertData, so reaching
        /// cert_textpartb1.qualifications needs two null checks, one for the part and one for the
        /// list.
        /// </summary>
        private CertTextpartb1 _cert_textpartb1;
        private CertTextpartb2 _cert_textpartb2;
        private String _mem_no;
        private String _taxpayer_name;
       
        private AuditAddr _audit_addr;
        private String _bal_sheet_date;
        private String _doc_stat;
        private String _pronoun;
        private String _place;
        private String _signatory;
        private String _beg_date;
        private Addr _addr;
        private String _cash_to_date;
        private String _cash_from_date;
        
        #endregion

        #region Accessors
        
        public String end_date { get { return _end_date; } set { _end_date = value; } }
        public String date { get { return _date; } set { _date = value; } }
        public String acc_typ { get { return _acc_typ; } set { _acc_typ = value; } }
        public CertTextpartb1 cert_textpartb1 { get { return _cert_textpartb1; } set { _cert_textpartb1 = value; } }
        public CertTextpartb2 cert_textpartb2 { get { return _cert_textpartb2; } set { _cert_textpartb2 = value; } }
        public String mem_no { get { return _mem_no; } set { _mem_no = value; } }
        public String taxpayer_name { get { return _taxpayer_name; } set { _taxpayer_name = value; } }
        public AuditAddr audit_addr { get { return _audit_addr; } set { _audit_addr = value; } }
        public String bal_sheet_date { get { return _bal_sheet_date; } set { _bal_sheet_date = value; } }
        public String doc_stat { get { return _doc_stat; } set { _doc_stat = value; } }
        public String pronoun { get { return _pronoun; } set { _pronoun = value; } }
        public String place { get { return _place; } set { _place = value; } }
        public String signatory { get { return _signatory; } set { _signatory = value; } }
        public String beg_date { get { return _beg_date; } set { _beg_date = value; } }
        public Addr addr { get { return _addr; } set { _addr = value; } }
        public String cash_to_date { get { return _cash_to_date; } set { _cash_to_date = value; } }
        public String cash_from_date { get { return _cash_from_date; } set { _cash_from_date = value; } }


        #endregion
        #region Constructor
        public CertData()
        {

        }
        #endregion

    }

    /// <summary>
    /// Holds a single string, line0, with no further structure; on a new instance line0 is null.
    /// </summary>
    public class Section5
    {
        #region Members

        private String _line0;

        #endregion

        #region Accessors

        public String line0 { get { return _line0; } set { _line0 = value; } }

        #endregion

        #region Constructor
        public Section5()
        {

        }
        #endregion
    }
}
