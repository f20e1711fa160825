/*
 * Declares plain data classes for return payloads. GSTR1Total and GSTR6Total hold a whole return
 * as header values plus one property per section. Section classes such as GSTR1B2BInvoiceData or
 * GSTR1_Cdnr group invoice or note lists and carry their own error_msg and error_cd. Item wrappers
 * pair an int num with an itm_det object. None of the types computes anything, and every
 * constructor is empty, so lists and nested objects start null and numbers start at 0 until a
 * caller assigns them. GSTR1SummaryOutward carries per-section totals in sec_sum, each with
 * optional per-counterparty rows.
 */
namespace ELDABEX.API.GSTR1
{
    using System.Collections.Generic;
    /// <summary>
    /// GSTR1 format
    /// </summary>
    [System.SerializableAttribute()]
    public class GSTR1Total
    {
        /// <summary>
        /// The constructor sets nothing, so every list section, nil, doc_issue and doc are null on
        /// a new instance; a caller must assign a list before calling Add on it, and readers must
        /// check for null on any section that was never filled.
        /// </summary>
        public GSTR1Total()
        {
        }
        public string gstin
        {
            get;
            set;
        }
        public string fp
        {
            get;
            set;
        }
        /// <summary>
        /// gt and cur_gt are doubles, so totals built from them carry binary rounding: adding 0.1
        /// and 0.2 gives 0.30000000000000004 rather than 0.3, which matters if totals are compared
        /// for equality.
        /// </summary>
        public double gt
        {
            get;
            set;
        }
        public double cur_gt
        {
            get;
            set;
        }
        public string version
        {
            get;
            set;
        }
        /// <summary>
        /// hash is kept as text; nothing here computes or checks it, so it keeps whatever the
        /// caller set even after the sections below change.
        /// </summary>
        public string hash
        {
            get;
            set;
        }
        public string mode
        {
            get;
            set;
        }
        /// <summary>
        /// Each section is a list of its own row type except nil, doc_issue and doc, which hold a
        /// single object.
        /// </summary>
        public List<GSTR1B2BInvoiceData> b2b
        {
            get;
            set;
        }
        public List<GSTR1B2BAInvoiceData> b2ba
        {
            get;
            set;
        }
        public List<GSTR1B2CLInvoicedata> b2cl
        {
            get;
            set;
        }
        public List<GSTR1_B2cla> b2cla
        {
            get;
            set;
        }
        public List<GSTR1B2CSInvoiceData> b2cs
        {
            get;
            set;
        }
        public List<GSTR1_B2csa> b2csa
        {
            get;
            set;
        }
        public List<GSTR1_Cdnr> cdnr
        {
            get;
            set;
        }
        public List<GSTR1_CDNRA> cdnra
        {
            get;
            set;
        }
        public GSTR1NilsuppliesData nil
        {
            get;
            set;
        }
        public List<GSTR1ExportData> exp
        {
            get;
            set;
        }
        public List<GSTR1_Expa> expa
        {
            get;
            set;
        }
        public List<GSTR1AdvanceTaxInvoiceData> at
        {
            get;
            set;
        }
        public List<GSTR1_Ata> ata
        {
            get;
            set;
        }
        public List<GSTR1AdvanceAdjustedDetail> txpd
        {
            get;
            set;
        }
        /// <summary>
        /// hsn and hsnsum share the type List&lt;GSTR1Hsnsum&gt; but are separate properties;
        /// filling one leaves the other null.
        /// </summary>
        public List<GSTR1Hsnsum> hsn
        {
            get;
            set;
        }
        public List<GSTR1Hsnsum> hsnsum
        {
            get;
            set;
        }
        public List<GSTR1_cdnur> cdnur
        {
            get;
            set;
        }
        public List<GSTR1_Cdnura> cdnura
        {
            get;
            set;
        }
        /// <summary>
        /// doc_issue and doc are two independent GSTR1_DocIssue slots; assigning one leaves the
        /// other unchanged.
        /// </summary>
        public GSTR1_DocIssue doc_issue
        {
            get;
            set;
        }
        public GSTR1_DocIssue doc
        {
            get;
            set;
        }
        /// <summary>
        /// atadj has the same List&lt;GSTR1_Ata&gt; type as ata but is a separate property, so the
        /// two lists are filled and read independently.
        /// </summary>
        public List<GSTR1_Ata> atadj
        {
            get;
            set;
        }
    }
    /// <summary>
    /// GSTR1 summary
    /// </summary>
    [System.SerializableAttribute()]
    public class GSTR1SummaryOutward
    {
        /// <summary>
        /// sec_sum is a plain list of GSTR1SecSum rows told apart only by their sec_nm text;
        /// nothing here looks rows up or rejects duplicates, so two rows with the same sec_nm are
        /// both kept.
        /// </summary>
        public GSTR1SummaryOutward()
        {
        }
        public string gstin
        {
            get;
            set;
        }
        /// <summary>
        /// The period is named ret_period here but fp in GSTR1Total and GSTR6Total, so code moving
        /// a period between these types has to map one name to the other.
        /// </summary>
        public string ret_period
        {
            get;
            set;
        }
        public string chksum
        {
            get;
            set;
        }
        public List<GSTR1SecSum> sec_sum
        {
            get;
            set;
        }
    }
    /// <summary>
    /// GSTR6 format
    /// </summary>
    [System.SerializableAttribute()]
    public class GSTR6Total
    {
        /// <summary>
        /// Repeats the GSTR1Total layout with three differences: an extra isd list of IsdRecord
        /// rows, the note section named cdn rather than cdnr, and hsn as a single GSTR1Hsnsum
        /// instead of a list. Code copying between the two types has to handle each of these by
        /// hand.
        /// </summary>
        public GSTR6Total()
        {
        }
        public string gstin
        {
            get;
            set;
        }
        public string fp
        {
            get;
            set;
        }
        public double gt
        {
            get;
            set;
        }
        public double cur_gt
        {
            get;
            set;
        }
        public string version
        {
            get;
            set;
        }
        public string hash
        {
            get;
            set;
        }
        public string mode
        {
            get;
            set;
        }
        public List<IsdRecord> isd
        {
            get;
            set;
        }
        public List<GSTR1B2BInvoiceData> b2b
        {
            get;
            set;
        }
        public List<GSTR1B2BAInvoiceData> b2ba
        {
            get;
            set;
        }
        public List<GSTR1B2CLInvoicedata> b2cl
        {
            get;
            set;
        }
        public List<GSTR1_B2cla> b2cla
        {
            get;
            set;
        }
        public List<GSTR1B2CSInvoiceData> b2cs
        {
            get;
            set;
        }
        public List<GSTR1_B2csa> b2csa
        {
            get;
            set;
        }
        /// <summary>
        /// Typed as List&lt;GSTR1_Cdnr&gt;, the same row type GSTR1Total keeps under cdnr, so rows
        /// can move across unchanged; only the property name differs.
        /// </summary>
        public List<GSTR1_Cdnr> cdn
        {
            get;
            set;
        }
        public List<GSTR1_CDNRA> cdnra
        {
            get;
            set;
        }
        public GSTR1NilsuppliesData nil
        {
            get;
            set;
        }
        public List<GSTR1ExportData> exp
        {
            get;
            set;
        }
        public List<GSTR1_Expa> expa
        {
            get;
            set;
        }
        public List<GSTR1AdvanceTaxInvoiceData> at
        {
            get;
            set;
        }
        public List<GSTR1_Ata> ata
        {
            get;
            set;
        }
        public List<GSTR1AdvanceAdjustedDetail> txpd
        {
            get;
            set;
        }
        /// <summary>
        /// A single GSTR1Hsnsum that stays null until set, whereas hsnsum just below is a list of
        /// the same type.
        /// </summary>
        public GSTR1Hsnsum hsn
        {
            get;
            set;
        }
        public List<GSTR1Hsnsum> hsnsum
        {
            get;
            set;
        }
        public List<GSTR1_cdnur> cdnur
        {
            get;
            set;
        }
        public List<GSTR1_Cdnura> cdnura
        {
            get;
            set;
        }
        public GSTR1_DocIssue doc_issue
        {
            get;
            set;
        }
        public GSTR1_DocIssue doc
        {
            get;
            set;
        }
        public List<GSTR1_Ata> atadj
        {
            get;
            set;
        }
    }
    /// <summary>
    /// ISD data for GSTR6
    /// </summary>
    public class IsdRecord
    {
        /// <summary>
        /// Each private field backs exactly one public property below, and its getter and setter
        /// read and write the field with no check or conversion. Field names differ from property
        /// names, for example isdDocTypeValue behind isd_docty, so match them by the accessor body
        /// rather than by name.
        /// </summary>
        private double samtValue;
        private string isdDocTypeValue;
        private string docNumValue;
        /// <summary>
        /// The amount fields (iamt, samt, camt, csamt and the …i/…s/…c forms) are doubles and keep
        /// fractions.
        /// </summary>
        private double iamtsValue;
        private string errorMsgValue;
        private double camtiValue;
        private double camtValue;
        /// <summary>
        /// Dates such as crddt and docdt are held as strings, so no format is parsed or checked,
        /// and any text set is returned unchanged.
        /// </summary>
        private string crdDateValue;
        private double iamtValue;
        private string errorCdValue;
        private double csamtValue;
        private string eligibilityTypeValue;
        private double iamtcValue;
        private string crdNumValue;
        private double samtiValue;
        private double samtsValue;
        private string cptyValue;
        private string docDateValue;
        private double camtcValue;
        private double iamtiValue;
        /// <summary>
        /// The constructor leaves every amount at 0 and every string null, so an amount that was
        /// never set cannot be told apart from a real zero.
        /// </summary>
        public IsdRecord()
        {
        }
        public double samt
        {
            get { return samtValue; }
            set { samtValue = value; }
        }
        public string isd_docty
        {
            get { return isdDocTypeValue; }
            set { isdDocTypeValue = value; }
        }
        public string docnum
        {
            get { return docNumValue; }
            set { docNumValue = value; }
        }
        public double iamts
        {
            get { return iamtsValue; }
            set { iamtsValue = value; }
        }
        public string error_msg
        {
            get { return errorMsgValue; }
            set { errorMsgValue = value; }
        }
        public double camti
        {
            get { return camtiValue; }
            set { camtiValue = value; }
        }
        public double camt
        {
            get { return camtValue; }
            set { camtValue = value; }
        }
        public string crddt
        {
            get { return crdDateValue; }
            set { crdDateValue = value; }
        }
        public double iamt
        {
            get { return iamtValue; }
            set { iamtValue = value; }
        }
        public string error_cd
        {
            get { return errorCdValue; }
            set { errorCdValue = value; }
        }
        public double csamt
        {
            get { return csamtValue; }
            set { csamtValue = value; }
        }
        public string elgTyp
        {
            get { return eligibilityTypeValue; }
            set { eligibilityTypeValue = value; }
        }
        /// <summary>
        /// The suffixed amounts iamti, iamts, iamtc, camti, camtc, samti and samts are independent
        /// of iamt, camt and samt; no property computes one from another, so each must be set on
        /// its own.
        /// </summary>
        public double iamtc
        {
            get { return iamtcValue; }
            set { iamtcValue = value; }
        }
        public string crdnum
        {
            get { return crdNumValue; }
            set { crdNumValue = value; }
        }
        public double samti
        {
            get { return samtiValue; }
            set { samtiValue = value; }
        }
        public double samts
        {
            get { return samtsValue; }
            set { samtsValue = value; }
        }
        public string cpty
        {
            get { return cptyValue; }
            set { cptyValue = value; }
        }
        public string docdt
        {
            get { return docDateValue; }
            set { docDateValue = value; }
        }
        public double camtc
        {
            get { return camtcValue; }
            set { camtcValue = value; }
        }
        public double iamti
        {
            get { return iamtiValue; }
            set { iamtiValue = value; }
        }
    }
    /// <summary>
    /// Advance tax received data
    /// </summary>
    [System.SerializableAttribute()]
    public class GSTR1AdvanceTaxInvoiceData
    {
        /// <summary>
        /// Groups a list of GSTR1ATitemdtl items under one pos and sply_ty pair, with chksum, flag
        /// and the error pair attached to the group rather than to each item.
        /// </summary>
        public GSTR1AdvanceTaxInvoiceData()
        {
        }
        public string chksum
        {
            get;
            set;
        }
        public string flag
        {
            get;
            set;
        }
        public string pos
        {
            get;
            set;
        }
        public string sply_ty
        {
            get;
            set;
        }
        public List<GSTR1ATitemdtl> itms
        {
            get;
            set;
        }
        public string error_msg
        {
            get;
            set;
        }
        public string error_cd
        {
            get;
            set;
        }
    }
    /// <summary>
    /// B2BA item detail
    /// </summary>
    [System.SerializableAttribute()]
    public class GSTR1B2BAItemData
    {
        public GSTR1B2BAItemData()
        {
        }
        /// <summary>
        /// num defaults to 0 when not set, and itm_det to null. GSTR1B2Bitem, GSTR1B2CLitem,
        /// GSTR1_Itm, GSTR1_CDNRItm and GSTR1_CDNRAItm share this num plus itm_det shape, each with
        /// its own detail type.
        /// </summary>
        public int num
        {
            get;
            set;
        }
        public GSTR1B2BAItemDetail itm_det
        {
            get;
            set;
        }
    }
    /// <summary>
    ///GSTR1B2BAInvoiceData 
    /// </summary>
    [System.SerializableAttribute()]
    public class GSTR1B2BAInvoiceData
    {
        /// <summary>
        /// Mirrors GSTR1B2BInvoiceData field for field, but inv holds GSTR1B2BAInv rows rather than
        /// GSTR1GSTR1B2BInv, so invoice lists cannot be moved between the two without conversion.
        /// </summary>
        public GSTR1B2BAInvoiceData()
        {
        }
        public string ctin
        {
            get;
            set;
        }
        public string cfs
        {
            get;
            set;
        }
        public List<GSTR1B2BAInv> inv
        {
            get;
            set;
        }
        public string error_msg
        {
            get;
            set;
        }
        public string error_cd
        {
            get;
            set;
        }
    }
    /// <summary>
    /// B2B item
    /// </summary>
    [System.SerializableAttribute()]
    public class GSTR1B2Bitem
    {
        public GSTR1B2Bitem()
        {
        }
        public int num
        {
            get;
            set;
        }
        public GSTR1GSTR1ItmDet itm_det
        {
            get;
            set;
        }
    }
    /// <summary>
    /// B2B inv details
    /// </summary>
    [System.SerializableAttribute()]
    public class GSTR1B2BInvoiceData
    {
        public GSTR1B2BInvoiceData()
        {
        }
        /// <summary>
        /// ctin and cfs are plain strings with no format check, and rows with the same ctin are not
        /// merged, so a b2b list can hold several entries for one ctin.
        /// </summary>
        public string ctin
        {
            get;
            set;
        }
        public string cfs
        {
            get;
            set;
        }
        public List<GSTR1GSTR1B2BInv> inv
        {
            get;
            set;
        }
        public string error_msg
        {
            get;
            set;
        }
        public string error_cd
        {
            get;
            set;
        }
    }
    /// <summary>
    ///B2CL itm
    /// </summary>
    [System.SerializableAttribute()]
    public class GSTR1B2CLitem
    {
        public GSTR1B2CLitem()
        {
        }
        public int num
        {
            get;
            set;
        }
        public GSTR1B2CLItmDet itm_det
        {
            get;
            set;
        }
    }
    /// <summary>
    /// B2CL invoice data
    /// </summary>
    [System.SerializableAttribute()]
    public class GSTR1B2CLInvoicedata
    {
        public GSTR1B2CLInvoicedata()
        {
        }
        /// <summary>
        /// Invoices are grouped under pos here, while GSTR1_B2cla groups its invoices under
        /// state_cd and lists GSTR1_Inv rather than GSTR1B2CLInv.
        /// </summary>
        public string pos
        {
            get;
            set;
        }
        public List<GSTR1B2CLInv> inv
        {
            get;
            set;
        }
        public string error_msg
        {
            get;
            set;
        }
        public string error_cd
        {
            get;
            set;
        }
    }
    /// <summary>
    /// Item data
    /// </summary>
    [System.SerializableAttribute()]
    public class GSTR1items
    {
        public GSTR1items()
        {
        }
        /// <summary>
        /// txval, rt and iamt are stored separately; iamt is not computed from txval and rt, so all
        /// three hold only what the caller sets.
        /// </summary>
        public double txval
        {
            get;
            set;
        }
        public double rt
        {
            get;
            set;
        }
        public double iamt
        {
            get;
            set;
        }
    }
    /// <summary>
    /// Export invoice data
    /// </summary>
    [System.SerializableAttribute()]
    public class GSTR1ExportData
    {
        public GSTR1ExportData()
        {
        }
        /// <summary>
        /// exp_typ is free text applying to the whole group; the invoices in inv carry no type of
        /// their own at this level.
        /// </summary>
        public string exp_typ
        {
            get;
            set;
        }
        public List<GSTR1ExpInv> inv
        {
            get;
            set;
        }
        public string error_msg
        {
            get;
            set;
        }
        public string error_cd
        {
            get;
            set;
        }
    }
    /// <summary>
    /// NILs invoice
    /// </summary>
    [System.SerializableAttribute()]
    public class GSTR1Nil_Invoices
    {
        public GSTR1Nil_Invoices()
        {
        }
        /// <summary>
        /// The three amounts are independent doubles that default to 0. An entry with only nil_amt
        /// set reports 0 for expt_amt and ngsup_amt rather than marking them absent.
        /// </summary>
        public double nil_amt
        {
            get;
            set;
        }
        public double expt_amt
        {
            get;
            set;
        }
        public double ngsup_amt
        {
            get;
            set;
        }
        public string sply_ty
        {
            get;
            set;
        }
    }
    /// <summary>
    /// Nil supplies data
    /// </summary>
    [System.SerializableAttribute()]
    public class GSTR1NilsuppliesData
    {
        public GSTR1NilsuppliesData()
        {
        }
        /// <summary>
        /// This is the one section kept as a single object in GSTR1Total and GSTR6Total; its rows
        /// live in inv, and its chksum, flag and error pair apply to the whole block.
        /// </summary>
        public List<GSTR1Nil_Invoices> inv
        {
            get;
            set;
        }
        public string flag
        {
            get;
            set;
        }
        public string error_msg
        {
            get;
            set;
        }
        public string error_cd
        {
            get;
            set;
        }
        public string chksum
        {
            get;
            set;
        }
    }
    /// <summary>
    /// Advance tax adjusted data
    /// </summary>
    [System.SerializableAttribute()]
    public class GSTR1AdvanceAdjustedDetail
    {
        /// <summary>
        /// Same shape as GSTR1AdvanceTaxInvoiceData, except that itms holds GSTR1itmsTxp rows, so
        /// the two classes cannot share item lists.
        /// </summary>
        public GSTR1AdvanceAdjustedDetail()
        {
        }
        public string chksum
        {
            get;
            set;
        }
        public string flag
        {
            get;
            set;
        }
        public string pos
        {
            get;
            set;
        }
        public string sply_ty
        {
            get;
            set;
        }
        public List<GSTR1itmsTxp> itms
        {
            get;
            set;
        }
        public string error_msg
        {
            get;
            set;
        }
        public string error_cd
        {
            get;
            set;
        }
    }
    /// <summary>
    /// summary for counter party
    /// </summary>
    [System.SerializableAttribute()]
    public class GSTR1CptySum
    {
        public GSTR1CptySum()
        {
        }
        /// <summary>
        /// The totals are stored, not derived: ttl_tax is not computed from ttl_igst, ttl_cgst,
        /// ttl_sgst and ttl_cess, so they agree only if the code filling them keeps them in step.
        /// </summary>
        public double ttl_cgst
        {
            get;
            set;
        }
        public double ttl_sgst
        {
            get;
            set;
        }
        public double ttl_igst
        {
            get;
            set;
        }
        public double ttl_cess
        {
            get;
            set;
        }
        public double ttl_tax
        {
            get;
            set;
        }
        public string state_cd
        {
            get;
            set;
        }
        public double ttl_val
        {
            get;
            set;
        }
        public int ttl_rec
        {
            get;
            set;
        }
        public string chksum
        {
            get;
            set;
        }
        public string ctin
        {
            get;
            set;
        }
    }
    /// <summary>
    /// Summary sections
    /// </summary>
    [System.SerializableAttribute()]
    public class GSTR1SecSum
    {
        /// <summary>
        /// Holds one row of sec_sum in GSTR1SummaryOutward, with tax totals, nil-supply totals and
        /// document counts side by side. Any field left unset keeps its 0 default, so a zero here
        /// may mean the field was never filled.
        /// </summary>
        public GSTR1SecSum()
        {
        }
        public double ttl_igst
        {
            get;
            set;
        }
        public string sec_nm
        {
            get;
            set;
        }
        public double ttl_cgst
        {
            get;
            set;
        }
        public double ttl_cess
        {
            get;
            set;
        }
        public double ttl_tax
        {
            get;
            set;
        }
        public double ttl_val
        {
            get;
            set;
        }
        public int ttl_rec
        {
            get;
            set;
        }
        public string chksum
        {
            get;
            set;
        }
        public double ttl_sgst
        {
            get;
            set;
        }
        public int ttl_doc_issued
        {
            get;
            set;
        }
        /// <summary>
        /// net_doc_issued is a separate int, not worked out from ttl_doc_issued and
        /// ttl_doc_cancelled. Nothing keeps it equal to their difference; for example, 10 issued
        /// and 2 cancelled does not by itself put 8 here.
        /// </summary>
        public int net_doc_issued
        {
            get;
            set;
        }
        public int ttl_doc_cancelled
        {
            get;
            set;
        }
        public double ttl_nilsup_amt
        {
            get;
            set;
        }
        public double ttl_expt_amt
        {
            get;
            set;
        }
        public double ttl_ngsup_amt
        {
            get;
            set;
        }
        /// <summary>
        /// Nests GSTR1CptySum rows and stays null until assigned; their totals are not added into
        /// this row's ttl_ values.
        /// </summary>
        public List<GSTR1CptySum> cpty_sum
        {
            get;
            set;
        }
        public string error_msg
        {
            get;
            set;
        }
        public string error_cd
        {
            get;
            set;
        }
    }
    /// <summary>
    /// Credit debit notes registered item details
    /// </summary>
    [System.SerializableAttribute()]
    public class GSTR1_ItmDet
    {
        public GSTR1_ItmDet()
        {
        }
        /// <summary>
        /// Unlike GSTR1items, the rate field here is named irt, and each row also carries the ty
        /// and hsn_sc strings.
        /// </summary>
        public double txval
        {
            get;
            set;
        }
        public double irt
        {
            get;
            set;
        }
        public double iamt
        {
            get;
            set;
        }
        public string ty
        {
            get;
            set;
        }
        public string hsn_sc
        {
            get;
            set;
        }
    }
    /// <summary>
    /// Wraps one GSTR1_ItmDet together with its int num.
    /// </summary>
    [System.SerializableAttribute()]
    public class GSTR1_Itm
    {
        public GSTR1_Itm()
        {
        }
        public int num
        {
            get;
            set;
        }
        public GSTR1_ItmDet itm_det
        {
            get;
            set;
        }
    }
    /// <summary>
    /// B2cl
    /// </summary>
    [System.SerializableAttribute()]
    public class GSTR1_B2cla
    {
        public GSTR1_B2cla()
        {
        }
        public string state_cd
        {
            get;
            set;
        }
        public List<GSTR1_Inv> inv
        {
            get;
            set;
        }
        public string error_msg
        {
            get;
            set;
        }
        public string error_cd
        {
            get;
            set;
        }
    }
    /// <summary>
    /// CDNR itm details
    /// </summary>
    [System.SerializableAttribute()]
    public class GSTR1_CDNRItm
    {
        public GSTR1_CDNRItm()
        {
        }
        public int num
        {
            get;
            set;
        }
        public GSTR1_CDNRItmDet itm_det
        {
            get;
            set;
        }
    }
    /// <summary>
    /// Credit/Debit notes registered
    /// </summary>
    [System.SerializableAttribute()]
    public class GSTR1_Cdnr
    {
        /// <summary>
        /// Groups notes for one ctin in nt; GSTR1Total keeps these rows under cdnr and GSTR6Total
        /// under cdn.
        /// </summary>
        public GSTR1_Cdnr()
        {
        }
        public string ctin
        {
            get;
            set;
        }
        public string cfs
        {
            get;
            set;
        }
        public List<GSTR1_CDNRNt> nt
        {
            get;
            set;
        }
        public string error_msg
        {
            get;
            set;
        }
        public string error_cd
        {
            get;
            set;
        }
    }
    /// <summary>
    /// Amendment/Cancellation to Credit/Debit notes registered
    /// </summary>
    [System.SerializableAttribute()]
    public class GSTR1_CDNRA
    {
        /// <summary>
        /// Same shape as GSTR1_Cdnr, except that nt holds GSTR1_CDNRANt entries instead of
        /// GSTR1_CDNRNt.
        /// </summary>
        public GSTR1_CDNRA()
        {
        }
        public string ctin
        {
            get;
            set;
        }
        public string cfs
        {
            get;
            set;
        }
        public List<GSTR1_CDNRANt> nt
        {
            get;
            set;
        }
        public string error_msg
        {
            get;
            set;
        }
        public string error_cd
        {
            get;
            set;
        }
    }
    /// <summary>
    /// GSTR1_CDNRAItm
    /// </summary>
    [System.SerializableAttribute()]
    public class GSTR1_CDNRAItm
    {
        public GSTR1_CDNRAItm()
        {
        }
        public int num
        {
            get;
            set;
        }
        /// <summary>
        /// itm_det here is GSTR1_CDNRAItmDet, not the GSTR1_CDNRItmDet used by GSTR1_CDNRItm, so
        /// items cannot move between the two note types without conversion.
        /// </summary>
        public GSTR1_CDNRAItmDet itm_det
        {
            get;
            set;
        }
    }
}
