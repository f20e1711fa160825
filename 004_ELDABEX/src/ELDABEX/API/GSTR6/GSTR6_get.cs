/*
 * Holds GSTR6 data as mutable objects with no behaviour: every property just reads or writes its
 * private backing field, with no checks, conversions or events. GSTR6Total is the root. It carries
 * two strings plus lists and single objects of section types. Along the b2b path it nests
 * GSTR6_B2b, then that entry's inv list of GSTR6_Inv, then each invoice's itms list of GSTR6_Itm,
 * and last one GSTR6_ItmDet holding six double amounts. GSTR6_SUMMARY is a separate root that
 * pairs three strings with a list of GSTR6_SectionSummary, and GSTR6_CDNItm with GSTR6_CDNItmDet
 * form a parallel item pair. The empty constructors set nothing, so strings, lists and child
 * objects start null and numbers start at 0; callers must create each list and child before adding
 * to it or reading through it.
 */
using System.Collections.Generic;

namespace ELDABEX.API.GSTR6
{
    /// <summary>
    /// Root object for one set of GSTR6 data; it has no logic, so any agreement between gstin, fp
    /// and the sections must be kept by whoever fills it.
    /// </summary>
    public class GSTR6Total
    {
        private string gstin2;
        private string fp2;
        /// <summary>
        /// Held by reference: the b2b and cdn setters keep the caller's own List instance, so later
        /// changes made through either reference are seen by both.
        /// </summary>
        private List<GSTR6_B2b> b2b2;
        private List<GSTR6_Cdn> cdn2;
        /// <summary>
        /// These five are single objects, not lists, and each holds at most one instance, null
        /// until assigned.
        /// </summary>
        private GSTR6_Isd isd2;
        private GSTR6_Latefee latefee2;
        private GSTR6_ItcDetails ItcDetails2;
        private GSTR6_CreditMismatch credit_mismatch2;
        /// <summary>
        /// GSTR6_RefClaim here is a different class from GSTR8_RefClaim in the GSTR8 namespace,
        /// despite the similar name.
        /// </summary>
        private GSTR6_RefClaim credit_RefClaim2;

        /// <summary>
        /// Leaves every backing field at its default, so a new instance has null gstin, fp, lists
        /// and section objects.
        /// </summary>
        public GSTR6Total()
        {
        }

        public string gstin
        {
            get
            {
                return gstin2;
            }
            set
            {
                gstin2 = value;
            }
        }
        public string fp
        {
            get
            {
                return fp2;
            }
            set
            {
                fp2 = value;
            }
        }
        /// <summary>
        /// Returns the stored list itself, not a copy, and returns null until a list is assigned,
        /// so call b2b = new List&lt;GSTR6_B2b&gt;() before adding suppliers.
        /// </summary>
        public List<GSTR6_B2b> b2b
        {
            get
            {
                return b2b2;
            }
            set
            {
                b2b2 = value;
            }
        }
        public List<GSTR6_Cdn> cdn
        {
            get
            {
                return cdn2;
            }
            set
            {
                cdn2 = value;
            }
        }
        public GSTR6_Isd isd
        {
            get
            {
                return isd2;
            }
            set
            {
                isd2 = value;
            }
        }
        public GSTR6_Latefee latefee
        {
            get
            {
                return latefee2;
            }
            set
            {
                latefee2 = value;
            }
        }
        public GSTR6_ItcDetails ItcDetails
        {
            get
            {
                return ItcDetails2;
            }
            set
            {
                ItcDetails2 = value;
            }
        }
        public GSTR6_CreditMismatch credit_mismatch
        {
            get
            {
                return credit_mismatch2;
            }
            set
            {
                credit_mismatch2 = value;
            }
        }
        public GSTR6_RefClaim credit_RefClaim
        {
            get
            {
                return credit_RefClaim2;
            }
            set
            {
                credit_RefClaim2 = value;
            }
        }
    }

    /// <summary>
    /// Not referenced by GSTR6Total, so filling one does not fill the other; it also carries
    /// ret_period where GSTR6Total carries fp.
    /// </summary>
    public class GSTR6_SUMMARY
    {
        private string gstin2;
        private string ret_period2;
        /// <summary>
        /// chksum is only stored; nothing in these classes derives it from or checks it against the
        /// other fields, so changing section_summary leaves chksum unchanged.
        /// </summary>
        private string chksum2;
        /// <summary>
        /// Null until assigned; the setter keeps the caller's List instance.
        /// </summary>
        private List<GSTR6_SectionSummary> section_summary2;

        public GSTR6_SUMMARY()
        {
        }

        public string gstin
        {
            get
            {
                return gstin2;
            }
            set
            {
                gstin2 = value;
            }
        }
        public string ret_period
        {
            get
            {
                return ret_period2;
            }
            set
            {
                ret_period2 = value;
            }
        }
        public string chksum
        {
            get
            {
                return chksum2;
            }
            set
            {
                chksum2 = value;
            }
        }
        public List<GSTR6_SectionSummary> section_summary
        {
            get
            {
                return section_summary2;
            }
            set
            {
                section_summary2 = value;
            }
        }
    }

    /// <summary>
    /// Leaf of the b2b chain (GSTR6Total.b2b, then GSTR6_B2b.inv, then GSTR6_Inv.itms, then
    /// GSTR6_Itm.itm_det). Its six doubles default to 0, so an unset amount reads as 0 and cannot
    /// be told apart from a real zero.
    /// </summary>
    public class GSTR6_ItmDet
    {
        private double txval2;
        private double rt2;
        private double iamt2;
        private double camt2;
        private double samt2;
        private double csamt2;

        public GSTR6_ItmDet()
        {
        }

        public double txval
        {
            get
            {
                return txval2;
            }
            set
            {
                txval2 = value;
            }
        }
        /// <summary>
        /// rt is stored as given, and no amount here is derived from txval and rt. For example,
        /// setting txval to 1000 and rt to 18 leaves iamt, camt, samt and csamt at 0 until each is
        /// assigned.
        /// </summary>
        public double rt
        {
            get
            {
                return rt2;
            }
            set
            {
                rt2 = value;
            }
        }
        public double iamt
        {
            get
            {
                return iamt2;
            }
            set
            {
                iamt2 = value;
            }
        }
        public double camt
        {
            get
            {
                return camt2;
            }
            set
            {
                camt2 = value;
            }
        }
        public double samt
        {
            get
            {
                return samt2;
            }
            set
            {
                samt2 = value;
            }
        }
        public double csamt
        {
            get
            {
                return csamt2;
            }
            set
            {
                csamt2 = value;
            }
        }
    }

    /// <summary>
    /// Wraps one GSTR6_ItmDet with an int num. num is not checked for uniqueness or order, so two
    /// items in one itms list may share a number.
    /// </summary>
    public class GSTR6_Itm
    {
        private int num2;
        private GSTR6_ItmDet itm_det2;

        public GSTR6_Itm()
        {
        }

        public int num
        {
            get
            {
                return num2;
            }
            set
            {
                num2 = value;
            }
        }
        /// <summary>
        /// Null until assigned, so reading itm.itm_det.txval on a fresh GSTR6_Itm throws a
        /// NullReferenceException.
        /// </summary>
        public GSTR6_ItmDet itm_det
        {
            get
            {
                return itm_det2;
            }
            set
            {
                itm_det2 = value;
            }
        }
    }

    /// <summary>
    /// One invoice in a GSTR6_B2b entry's inv list. val is a separate double and is not computed
    /// from the items: two items with txval 500 and 300 do not make val 800 unless the caller sets
    /// it.
    /// </summary>
    public class GSTR6_Inv
    {
        private string flag2;
        private string chksum2;
        private string inum2;
        /// <summary>
        /// idt is kept as a string, not a DateTime, so setting it does no date parsing or
        /// validation.
        /// </summary>
        private string idt2;
        private double val2;
        private string updby2;
        private List<GSTR6_Itm> itms2;

        public GSTR6_Inv()
        {
        }

        public string flag
        {
            get
            {
                return flag2;
            }
            set
            {
                flag2 = value;
            }
        }
        public string chksum
        {
            get
            {
                return chksum2;
            }
            set
            {
                chksum2 = value;
            }
        }
        public string inum
        {
            get
            {
                return inum2;
            }
            set
            {
                inum2 = value;
            }
        }
        public string idt
        {
            get
            {
                return idt2;
            }
            set
            {
                idt2 = value;
            }
        }
        public double val
        {
            get
            {
                return val2;
            }
            set
            {
                val2 = value;
            }
        }
        public string updby
        {
            get
            {
                return updby2;
            }
            set
            {
                updby2 = value;
            }
        }
        /// <summary>
        /// Null after construction; the setter stores the given list reference without copying it.
        /// </summary>
        public List<GSTR6_Itm> itms
        {
            get
            {
                return itms2;
            }
            set
            {
                itms2 = value;
            }
        }
    }

    /// <summary>
    /// Groups invoices under one ctin. error_msg and error_cd are plain strings stored alongside
    /// the data, so one entry can hold invoices and error text at the same time.
    /// </summary>
    public class GSTR6_B2b
    {
        private string error_msg2;
        private string error_cd2;
        private string ctin2;
        private string cfs2;
        private List<GSTR6_Inv> inv2;

        public GSTR6_B2b()
        {
        }

        public string error_msg
        {
            get
            {
                return error_msg2;
            }
            set
            {
                error_msg2 = value;
            }
        }
        public string error_cd
        {
            get
            {
                return error_cd2;
            }
            set
            {
                error_cd2 = value;
            }
        }
        public string ctin
        {
            get
            {
                return ctin2;
            }
            set
            {
                ctin2 = value;
            }
        }
        public string cfs
        {
            get
            {
                return cfs2;
            }
            set
            {
                cfs2 = value;
            }
        }
        /// <summary>
        /// Returns the stored list or null; adding invoices requires assigning a list first.
        /// </summary>
        public List<GSTR6_Inv> inv
        {
            get
            {
                return inv2;
            }
            set
            {
                inv2 = value;
            }
        }
    }

    /// <summary>
    /// Has the same six double fields as GSTR6_ItmDet but is a separate class with no shared base,
    /// so an instance of one cannot be used where the other is expected, and moving values between
    /// them must be done field by field.
    /// </summary>
    public class GSTR6_CDNItmDet
    {
        private double txval2;
        private double rt2;
        private double iamt2;
        private double camt2;
        private double samt2;
        private double csamt2;

        public GSTR6_CDNItmDet()
        {
        }

        public double txval
        {
            get
            {
                return txval2;
            }
            set
            {
                txval2 = value;
            }
        }
        public double rt
        {
            get
            {
                return rt2;
            }
            set
            {
                rt2 = value;
            }
        }
        public double iamt
        {
            get
            {
                return iamt2;
            }
            set
            {
                iamt2 = value;
            }
        }
        public double camt
        {
            get
            {
                return camt2;
            }
            set
            {
                camt2 = value;
            }
        }
        public double samt
        {
            get
            {
                return samt2;
            }
            set
            {
                samt2 = value;
            }
        }
        public double csamt
        {
            get
            {
                return csamt2;
            }
            set
            {
                csamt2 = value;
            }
        }
    }

    /// <summary>
    /// Counterpart of GSTR6_Itm that points at GSTR6_CDNItmDet; num is unchecked, and itm_det stays
    /// null until assigned.
    /// </summary>
    public class GSTR6_CDNItm
    {
        private int num2;
        private GSTR6_CDNItmDet itm_det2;

        public GSTR6_CDNItm()
        {
        }

        public int num
        {
            get
            {
                return num2;
            }
            set
            {
                num2 = value;
            }
        }
        public GSTR6_CDNItmDet itm_det
        {
            get
            {
                return itm_det2;
            }
            set
            {
                itm_det2 = value;
            }
        }
    }
}
