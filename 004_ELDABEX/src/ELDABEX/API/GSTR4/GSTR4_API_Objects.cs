/*
 * Plain data holders for a GSTR4 return: each class only stores values in private backing fields
 * exposed through get/set properties, with no validation, parsing or computed members. GSTR4Total
 * is the outermost container and holds one list per section plus a single SETOFF object, while
 * GSTR4_SUMMARY separately holds summary rows. Records nest downward: a GSTR4_B2B groups
 * GSTR4_B2BInv entries, each invoice lists GSTR4_B2BItm lines, and each line carries one
 * GSTR4_B2BItmDet with the amounts; the B2BUR and CDNR types repeat this pattern, while IMPS keeps
 * its amounts directly on the line. No field is initialised, so any part that has not been
 * assigned reads as null, 0 or 0.0.
 */
using System.Collections.Generic;
namespace ELDABEX.API.GSTR4
{
    /// <summary>
    /// Top-level container with ten sections: nine are lists and SETOFF is a single
    /// GSTR4_SETOFFLIABILITY object. The class never creates any of them, so a new GSTR4Total has
    /// all ten set to null, and code that walks the sections must test each one for null before
    /// iterating or reading from it.
    /// </summary>
    public class GSTR4Total
    {
        /// <summary>
        /// Each backing field here is only ever touched by its own property, so the property and
        /// field always hold the same reference; no other member reads or writes them.
        /// </summary>
        private List<GSTR4_B2B> b2bField;

        private List<GSTR4_B2BUR> b2burField;

        private List<GSTR4_IMPS> imp_sField;

        private List<CdnrSupplier> cdnrField;

        private List<CdnurNote> cdnurField;

        private List<TaxOutwardSupply> txosField;

        private List<AdvanceTaxSection> atField;

        private List<TaxPaidSection> txpdField;

        private List<TdsDeduction> tdsField;

        /// <summary>
        /// This is the only section that holds one object rather than a list, so it is read and
        /// assigned directly instead of being iterated.
        /// </summary>
        private GSTR4_SETOFFLIABILITY SETOFFField;

        /// <summary>
        /// The getter hands back the stored list itself, not a copy, so a caller that adds or
        /// removes entries through it changes this GSTR4Total; the setter likewise keeps whatever
        /// reference it is given, including null.
        /// </summary>
        public List<GSTR4_B2B> b2b
        {
            get
            {
                return this.b2bField;
            }
            set
            {
                this.b2bField = value;
            }
        }

        public List<GSTR4_B2BUR> b2bur
        {
            get
            {
                return this.b2burField;
            }
            set
            {
                this.b2burField = value;
            }
        }

        public List<GSTR4_IMPS> imp_s
        {
            get
            {
                return this.imp_sField;
            }
            set
            {
                this.imp_sField = value;
            }
        }

        /// <summary>
        /// The item shape for this section is held in CdnrSupplier, which is a different type from
        /// the GSTR4_CDNRItm and GSTR4_CDNRItmDet classes defined below, so objects of one cannot
        /// be stored in the other.
        /// </summary>
        public List<CdnrSupplier> cdnr
        {
            get
            {
                return this.cdnrField;
            }
            set
            {
                this.cdnrField = value;
            }
        }

        public List<CdnurNote> cdnur
        {
            get
            {
                return this.cdnurField;
            }
            set
            {
                this.cdnurField = value;
            }
        }

        public List<TaxOutwardSupply> txos
        {
            get
            {
                return this.txosField;
            }
            set
            {
                this.txosField = value;
            }
        }

        public List<AdvanceTaxSection> at
        {
            get
            {
                return this.atField;
            }
            set
            {
                this.atField = value;
            }
        }

        public List<TaxPaidSection> txpd
        {
            get
            {
                return this.txpdField;
            }
            set
            {
                this.txpdField = value;
            }
        }

        public List<TdsDeduction> tds
        {
            get
            {
                return this.tdsField;
            }
            set
            {
                this.tdsField = value;
            }
        }

        /// <summary>
        /// Assigning null here clears the section; nothing else in the class depends on SETOFF
        /// being present.
        /// </summary>
        public GSTR4_SETOFFLIABILITY SETOFF
        {
            get
            {
                return this.SETOFFField;
            }
            set
            {
                this.SETOFFField = value;
            }
        }
    }
    /// <summary>
    /// Summary record for one gstin and ret_period; like the other classes it only stores values
    /// and does no checks on them. Section rows go in sec_sum and tax_py_pd rows in tax_py_pd, and
    /// both lists start as null.
    /// </summary>
    public class GSTR4_SUMMARY
    {
        /// <summary>
        /// Kept as a string; no format or length check is done here, so any text, including empty,
        /// is accepted as is.
        /// </summary>
        private string gstinField;

        private string ret_periodField;

        /// <summary>
        /// Stored and returned exactly as given; nothing in these classes computes or checks it
        /// against the other fields.
        /// </summary>
        private string chksumField;

        private string summ_typField;

        /// <summary>
        /// Element types GSTR4_SUMMARYSecSum and GSTR4_SUMMARYTaxPyPd are only referenced here;
        /// this class treats the lists as opaque and never inspects their contents.
        /// </summary>
        private List<GSTR4_SUMMARYSecSum> sec_sumField;

        private List<GSTR4_SUMMARYTaxPyPd> tax_py_pdField;

        /// <summary>
        /// error_msg and error_cd sit beside the data fields, so one object can hold summary data,
        /// an error, or both at once; nothing here sets, clears or checks either pair against the
        /// other.
        /// </summary>
        private string error_msgField;

        private string error_cdField;

        public string gstin
        {
            get
            {
                return this.gstinField;
            }
            set
            {
                this.gstinField = value;
            }
        }

        public string ret_period
        {
            get
            {
                return this.ret_periodField;
            }
            set
            {
                this.ret_periodField = value;
            }
        }

        public string chksum
        {
            get
            {
                return this.chksumField;
            }
            set
            {
                this.chksumField = value;
            }
        }

        public string summ_typ
        {
            get
            {
                return this.summ_typField;
            }
            set
            {
                this.summ_typField = value;
            }
        }

        public List<GSTR4_SUMMARYSecSum> sec_sum
        {
            get
            {
                return this.sec_sumField;
            }
            set
            {
                this.sec_sumField = value;
            }
        }

        public List<GSTR4_SUMMARYTaxPyPd> tax_py_pd
        {
            get
            {
                return this.tax_py_pdField;
            }
            set
            {
                this.tax_py_pdField = value;
            }
        }

        public string error_msg
        {
            get
            {
                return this.error_msgField;
            }
            set
            {
                this.error_msgField = value;
            }
        }

        public string error_cd
        {
            get
            {
                return this.error_cdField;
            }
            set
            {
                this.error_cdField = value;
            }
        }
    }

    /// <summary>
    /// Amount block for a single B2B invoice line, reached through GSTR4_B2BItm.itm_det. All six
    /// members are double and default to 0.0, so a block that was never filled in cannot be told
    /// apart from one whose values are really zero.
    /// </summary>
    public class GSTR4_B2BItmDet
    {
        /// <summary>
        /// rt is held as a double like the amounts; no range is enforced, so negative or very large
        /// values are stored unchanged.
        /// </summary>
        private double rtField;

        /// <summary>
        /// Because these are binary doubles, sums of several values can pick up tiny rounding
        /// errors, for example 0.1 + 0.2 evaluates to 0.30000000000000004, so totals built from
        /// these fields should be compared with a tolerance rather than ==.
        /// </summary>
        private double txvalField;

        private double iamtField;

        private double camtField;

        private double samtField;

        private double csamtField;

        public double rt
        {
            get
            {
                return this.rtField;
            }
            set
            {
                this.rtField = value;
            }
        }

        public double txval
        {
            get
            {
                return this.txvalField;
            }
            set
            {
                this.txvalField = value;
            }
        }

        public double iamt
        {
            get
            {
                return this.iamtField;
            }
            set
            {
                this.iamtField = value;
            }
        }

        public double camt
        {
            get
            {
                return this.camtField;
            }
            set
            {
                this.camtField = value;
            }
        }

        public double samt
        {
            get
            {
                return this.samtField;
            }
            set
            {
                this.samtField = value;
            }
        }

        public double csamt
        {
            get
            {
                return this.csamtField;
            }
            set
            {
                this.csamtField = value;
            }
        }
    }

    /// <summary>
    /// One B2B invoice line: a number plus one detail block holding the amounts for that line.
    /// </summary>
    public class GSTR4_B2BItm
    {
        /// <summary>
        /// num is an int that defaults to 0; nothing here makes it unique within an invoice or
        /// keeps the lines in order.
        /// </summary>
        private int numField;

        /// <summary>
        /// Starts as null, so reading itm_det.rt on a line that never got a detail block throws a
        /// NullReferenceException.
        /// </summary>
        private GSTR4_B2BItmDet itm_detField;

        public int num
        {
            get
            {
                return this.numField;
            }
            set
            {
                this.numField = value;
            }
        }

        public GSTR4_B2BItmDet itm_det
        {
            get
            {
                return this.itm_detField;
            }
            set
            {
                this.itm_detField = value;
            }
        }
    }
    /// <summary>
    /// One B2B invoice inside a GSTR4_B2B.inv list. Apart from val, every scalar member is a
    /// string, so values are kept exactly as given with no conversion.
    /// </summary>
    public class GSTR4_B2BInv
    {
        private string flagField;

        private string opdField;

        private string chksumField;

        private string updbyField;

        private string inumField;

        /// <summary>
        /// idt is a plain string and is never parsed here, so two different spellings of the same
        /// day would be stored and compared as different values.
        /// </summary>
        private string idtField;

        /// <summary>
        /// val is separate from the line amounts and is not derived from itms; if the lines add up
        /// to 150.0 but val was set to 160.0, both values stay as stored.
        /// </summary>
        private double valField;

        private string posField;

        /// <summary>
        /// rchrg, inv_typ, flag and cflag appear on this invoice type but not on GSTR4_B2BURInv, so
        /// code that maps one invoice type onto the other must handle them separately.
        /// </summary>
        private string rchrgField;

        private string inv_typField;

        private string cflagField;

        /// <summary>
        /// Null until assigned; an invoice with no lines can be either null or an empty list, and
        /// callers must handle both.
        /// </summary>
        private List<GSTR4_B2BItm> itmsField;

        public string flag
        {
            get
            {
                return this.flagField;
            }
            set
            {
                this.flagField = value;
            }
        }

        public string opd
        {
            get
            {
                return this.opdField;
            }
            set
            {
                this.opdField = value;
            }
        }

        public string chksum
        {
            get
            {
                return this.chksumField;
            }
            set
            {
                this.chksumField = value;
            }
        }

        public string updby
        {
            get
            {
                return this.updbyField;
            }
            set
            {
                this.updbyField = value;
            }
        }

        public string inum
        {
            get
            {
                return this.inumField;
            }
            set
            {
                this.inumField = value;
            }
        }

        public string idt
        {
            get
            {
                return this.idtField;
            }
            set
            {
                this.idtField = value;
            }
        }

        public double val
        {
            get
            {
                return this.valField;
            }
            set
            {
                this.valField = value;
            }
        }

        public string pos
        {
            get
            {
                return this.posField;
            }
            set
            {
                this.posField = value;
            }
        }

        public string rchrg
        {
            get
            {
                return this.rchrgField;
            }
            set
            {
                this.rchrgField = value;
            }
        }

        public string inv_typ
        {
            get
            {
                return this.inv_typField;
            }
            set
            {
                this.inv_typField = value;
            }
        }

        public string cflag
        {
            get
            {
                return this.cflagField;
            }
            set
            {
                this.cflagField = value;
            }
        }

        public List<GSTR4_B2BItm> itms
        {
            get
            {
                return this.itmsField;
            }
            set
            {
                this.itmsField = value;
            }
        }
    }

    /// <summary>
    /// Groups the B2B invoices under one ctin value, with a cfs string and an error pair alongside.
    /// Walking to an amount takes four steps: GSTR4_B2B.inv, then GSTR4_B2BInv.itms, then
    /// GSTR4_B2BItm.itm_det, then the field, and each step can be null.
    /// </summary>
    public class GSTR4_B2B
    {
        /// <summary>
        /// ctin is only stored; nothing prevents two GSTR4_B2B entries in one list from having the
        /// same ctin.
        /// </summary>
        private string ctinField;

        private string cfsField;

        /// <summary>
        /// The getter returns the live list, so adding invoices through it changes this record
        /// without calling the setter.
        /// </summary>
        private List<GSTR4_B2BInv> invField;

        /// <summary>
        /// As with GSTR4_SUMMARY, these error strings can be present together with invoice data; no
        /// rule here ties one to the other.
        /// </summary>
        private string error_msgField;

        private string error_cdField;

        public string ctin
        {
            get
            {
                return this.ctinField;
            }
            set
            {
                this.ctinField = value;
            }
        }

        public string cfs
        {
            get
            {
                return this.cfsField;
            }
            set
            {
                this.cfsField = value;
            }
        }

        public List<GSTR4_B2BInv> inv
        {
            get
            {
                return this.invField;
            }
            set
            {
                this.invField = value;
            }
        }

        public string error_msg
        {
            get
            {
                return this.error_msgField;
            }
            set
            {
                this.error_msgField = value;
            }
        }

        public string error_cd
        {
            get
            {
                return this.error_cdField;
            }
            set
            {
                this.error_cdField = value;
            }
        }
    }
    /// <summary>
    /// Same six double members as GSTR4_B2BItmDet, declared in a different order, but a separate
    /// type, so a value of one cannot be assigned to the other and moving data between them means
    /// copying each member in turn.
    /// </summary>
    public class GSTR4_B2BURItmDet
    {
        private double rtField;

        private double txvalField;

        private double camtField;

        private double samtField;

        private double iamtField;

        private double csamtField;

        public double rt
        {
            get
            {
                return this.rtField;
            }
            set
            {
                this.rtField = value;
            }
        }

        public double txval
        {
            get
            {
                return this.txvalField;
            }
            set
            {
                this.txvalField = value;
            }
        }

        public double camt
        {
            get
            {
                return this.camtField;
            }
            set
            {
                this.camtField = value;
            }
        }

        public double samt
        {
            get
            {
                return this.samtField;
            }
            set
            {
                this.samtField = value;
            }
        }

        public double iamt
        {
            get
            {
                return this.iamtField;
            }
            set
            {
                this.iamtField = value;
            }
        }

        public double csamt
        {
            get
            {
                return this.csamtField;
            }
            set
            {
                this.csamtField = value;
            }
        }
    }

    /// <summary>
    /// B2BUR invoice line: a num plus one GSTR4_B2BURItmDet, mirroring GSTR4_B2BItm but tied to the
    /// B2BUR detail type.
    /// </summary>
    public class GSTR4_B2BURItm
    {
        private int numField;

        /// <summary>
        /// Null until set, exactly like the B2B line, so the same null check is needed before
        /// reading amounts.
        /// </summary>
        private GSTR4_B2BURItmDet itm_detField;

        public int num
        {
            get
            {
                return this.numField;
            }
            set
            {
                this.numField = value;
            }
        }

        public GSTR4_B2BURItmDet itm_det
        {
            get
            {
                return this.itm_detField;
            }
            set
            {
                this.itm_detField = value;
            }
        }
    }

    /// <summary>
    /// Unlike GSTR4_B2BInv this invoice has no flag, opd, updby, rchrg, inv_typ or cflag members,
    /// and it adds sply_ty; chksum, inum, idt, val and pos are stored the same way as on the B2B
    /// invoice.
    /// </summary>
    public class GSTR4_B2BURInv
    {
        private string chksumField;

        private string inumField;

        private string idtField;

        private double valField;

        private string posField;

        /// <summary>
        /// sply_ty is a free string; no set of allowed values is checked here.
        /// </summary>
        private string sply_tyField;

        private List<GSTR4_B2BURItm> itmsField;

        public string chksum
        {
            get
            {
                return this.chksumField;
            }
            set
            {
                this.chksumField = value;
            }
        }

        public string inum
        {
            get
            {
                return this.inumField;
            }
            set
            {
                this.inumField = value;
            }
        }

        public string idt
        {
            get
            {
                return this.idtField;
            }
            set
            {
                this.idtField = value;
            }
        }

        public double val
        {
            get
            {
                return this.valField;
            }
            set
            {
                this.valField = value;
            }
        }

        public string pos
        {
            get
            {
                return this.posField;
            }
            set
            {
                this.posField = value;
            }
        }

        public string sply_ty
        {
            get
            {
                return this.sply_tyField;
            }
            set
            {
                this.sply_tyField = value;
            }
        }

        public List<GSTR4_B2BURItm> itms
        {
            get
            {
                return this.itmsField;
            }
            set
            {
                this.itmsField = value;
            }
        }
    }

    /// <summary>
    /// Holds B2BUR invoices directly, with no per-ctin grouping level between GSTR4Total.b2bur and
    /// the invoices, plus the same error pair as GSTR4_B2B.
    /// </summary>
    public class GSTR4_B2BUR
    {
        /// <summary>
        /// Null on a new object, so GSTR4Total.b2bur can contain entries whose inv is still unset.
        /// </summary>
        private List<GSTR4_B2BURInv> invField;
        private string error_msgField;

        private string error_cdField;
        public List<GSTR4_B2BURInv> inv
        {
            get
            {
                return this.invField;
            }
            set
            {
                this.invField = value;
            }
        }

        public string error_msg
        {
            get
            {
                return this.error_msgField;
            }
            set
            {
                this.error_msgField = value;
            }
        }

        public string error_cd
        {
            get
            {
                return this.error_cdField;
            }
            set
            {
                this.error_cdField = value;
            }
        }
    }

    /// <summary>
    /// IMPS line with its amounts held directly, not behind an itm_det block, and with only iamt
    /// and csamt as tax amounts, so there are no camt or samt members to read here.
    /// </summary>
    public class GSTR4_IMPSItm
    {
        /// <summary>
        /// num defaults to 0 and is never checked for duplicates across the lines of one
        /// GSTR4_IMPS.
        /// </summary>
        private int numField;

        private double txvalField;

        private double rtField;

        private double iamtField;

        private double csamtField;

        public int num
        {
            get
            {
                return this.numField;
            }
            set
            {
                this.numField = value;
            }
        }

        public double txval
        {
            get
            {
                return this.txvalField;
            }
            set
            {
                this.txvalField = value;
            }
        }

        public double rt
        {
            get
            {
                return this.rtField;
            }
            set
            {
                this.rtField = value;
            }
        }

        public double iamt
        {
            get
            {
                return this.iamtField;
            }
            set
            {
                this.iamtField = value;
            }
        }

        public double csamt
        {
            get
            {
                return this.csamtField;
            }
            set
            {
                this.csamtField = value;
            }
        }
    }

    /// <summary>
    /// One IMPS invoice carrying its own lines and its own error pair; in GSTR4Total.imp_s each
    /// list entry is one invoice, with no grouping wrapper above it.
    /// </summary>
    public class GSTR4_IMPS
    {
        private string inumField;

        private string idtField;

        /// <summary>
        /// The invoice total here is named ival, not val as on the B2B and B2BUR invoices, so
        /// shared code that reads invoice totals has to pick the member by type.
        /// </summary>
        private double ivalField;

        private string chksumField;

        private string posField;

        /// <summary>
        /// Starts as null like every other list in this document; an IMPS invoice with no lines
        /// assigned yields null, not an empty list.
        /// </summary>
        private List<GSTR4_IMPSItm> itmsField;

        private string error_msgField;

        private string error_cdField;

        public string inum
        {
            get
            {
                return this.inumField;
            }
            set
            {
                this.inumField = value;
            }
        }

        public string idt
        {
            get
            {
                return this.idtField;
            }
            set
            {
                this.idtField = value;
            }
        }

        public double ival
        {
            get
            {
                return this.ivalField;
            }
            set
            {
                this.ivalField = value;
            }
        }

        public string chksum
        {
            get
            {
                return this.chksumField;
            }
            set
            {
                this.chksumField = value;
            }
        }

        public string pos
        {
            get
            {
                return this.posField;
            }
            set
            {
                this.posField = value;
            }
        }
        public List<GSTR4_IMPSItm> itms
        {
            get
            {
                return this.itmsField;
            }
            set
            {
                this.itmsField = value;
            }
        }

        public string error_msg
        {
            get
            {
                return this.error_msgField;
            }
            set
            {
                this.error_msgField = value;
            }
        }

        public string error_cd
        {
            get
            {
                return this.error_cdField;
            }
            set
            {
                this.error_cdField = value;
            }
        }
    }

    /// <summary>
    /// Amount block for a CDNR line with the same six double members, in the same order, as
    /// GSTR4_B2BItmDet, again as a separate type with every value defaulting to 0.0.
    /// </summary>
    public class GSTR4_CDNRItmDet
    {
        private double rtField;

        private double txvalField;

        private double iamtField;

        private double camtField;

        private double samtField;

        private double csamtField;

        public double rt
        {
            get
            {
                return this.rtField;
            }
            set
            {
                this.rtField = value;
            }
        }

        public double txval
        {
            get
            {
                return this.txvalField;
            }
            set
            {
                this.txvalField = value;
            }
        }

        public double iamt
        {
            get
            {
                return this.iamtField;
            }
            set
            {
                this.iamtField = value;
            }
        }

        public double camt
        {
            get
            {
                return this.camtField;
            }
            set
            {
                this.camtField = value;
            }
        }

        public double samt
        {
            get
            {
                return this.samtField;
            }
            set
            {
                this.samtField = value;
            }
        }

        public double csamt
        {
            get
            {
                return this.csamtField;
            }
            set
            {
                this.csamtField = value;
            }
        }
    }

    /// <summary>
    /// CDNR line pairing a num with one GSTR4_CDNRItmDet, built the same way as the B2B and B2BUR
    /// line classes.
    /// </summary>
    public class GSTR4_CDNRItm
    {
        private int numField;

        private GSTR4_CDNRItmDet itm_detField;

        public int num
        {
            get
            {
                return this.numField;
            }
            set
            {
                this.numField = value;
            }
        }

        /// <summary>
        /// Null until assigned, so a line built with only num set has no amounts and must be
        /// checked for null before its detail is read.
        /// </summary>
        public GSTR4_CDNRItmDet itm_det
        {
            get
            {
                return this.itm_detField;
            }
            set
            {
                this.itm_detField = value;
            }
        }
    }
}
