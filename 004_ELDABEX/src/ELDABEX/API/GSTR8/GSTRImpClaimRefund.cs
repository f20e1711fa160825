/*
 * Holds GSTR8 tax payment and refund claim data as mutable objects whose properties only read and
 * write private backing fields. There are two families of per-tax amount classes. GSTR8_Cess2 and
 * GSTR8_Igst2 carry six ints including tx and tot, while GSTR8_Igst3, GSTR8_Cgst3, GSTR8_Sgst3 and
 * GSTR8_Cess3 carry five ints named tax, intr, pen, fee and oth. GSTR8_TaxPaid combines a Cess2
 * and an Igst2 with SgstAlternate and CgstAlternate objects and a debit_id, and GSTR8_Txpd keeps
 * lists of GSTR8_TaxPay and GSTR8_TaxPaid next to error strings. GSTR8_RefClaim holds one object
 * from the five-int family per tax head plus bankacc and db_no, and every constructor leaves
 * references null and amounts at 0.
 */
using System.Collections.Generic;

namespace ELDABEX.API.GSTR8
{
    /// <summary>
    /// All amounts are int, so only whole numbers fit; a double must be cast explicitly, and
    /// (int)12.75 gives 12, dropping the fraction.
    /// </summary>
    public class GSTR8_Cess2
    {
        private int oth2;
        private int intr2;
        private int tx2;
        private int fee2;
        /// <summary>
        /// tot is stored like the others; nothing here sums oth, intr, tx, fee and pen into it, so
        /// setting tx to 100 and intr to 5 leaves tot at 0 until it is assigned 105.
        /// </summary>
        private int tot2;
        private int pen2;

        public GSTR8_Cess2()
        {
        }

        public int oth
        {
            get
            {
                return oth2;
            }
            set
            {
                oth2 = value;
            }
        }
        public int intr
        {
            get
            {
                return intr2;
            }
            set
            {
                intr2 = value;
            }
        }
        public int tx
        {
            get
            {
                return tx2;
            }
            set
            {
                tx2 = value;
            }
        }
        public int fee
        {
            get
            {
                return fee2;
            }
            set
            {
                fee2 = value;
            }
        }
        public int tot
        {
            get
            {
                return tot2;
            }
            set
            {
                tot2 = value;
            }
        }
        public int pen
        {
            get
            {
                return pen2;
            }
            set
            {
                pen2 = value;
            }
        }
    }

    /// <summary>
    /// Same six int fields as GSTR8_Cess2 but a distinct class with no shared base, so neither can
    /// stand in for the other and copying between them is field by field.
    /// </summary>
    public class GSTR8_Igst2
    {
        private int oth2;
        private int intr2;
        private int tx2;
        private int fee2;
        private int tot2;
        private int pen2;

        public GSTR8_Igst2()
        {
        }

        public int oth
        {
            get
            {
                return oth2;
            }
            set
            {
                oth2 = value;
            }
        }
        public int intr
        {
            get
            {
                return intr2;
            }
            set
            {
                intr2 = value;
            }
        }
        public int tx
        {
            get
            {
                return tx2;
            }
            set
            {
                tx2 = value;
            }
        }
        public int fee
        {
            get
            {
                return fee2;
            }
            set
            {
                fee2 = value;
            }
        }
        public int tot
        {
            get
            {
                return tot2;
            }
            set
            {
                tot2 = value;
            }
        }
        public int pen
        {
            get
            {
                return pen2;
            }
            set
            {
                pen2 = value;
            }
        }
    }

    /// <summary>
    /// Two heads use this file's classes (GSTR8_Cess2, GSTR8_Igst2) and two use SgstAlternate and
    /// CgstAlternate, so code that walks all four heads has to handle two kinds of type.
    /// </summary>
    public class GSTR8_TaxPaid
    {
        private SgstAlternate sgst2;
        private CgstAlternate cgst2;
        private GSTR8_Cess2 cess2;
        /// <summary>
        /// Plain string, null until set; no check ties it to the amounts held in the same object.
        /// </summary>
        private string debit_id2;
        private GSTR8_Igst2 igst2;

        public GSTR8_TaxPaid()
        {
        }

        public SgstAlternate sgst
        {
            get
            {
                return sgst2;
            }
            set
            {
                sgst2 = value;
            }
        }
        public CgstAlternate cgst
        {
            get
            {
                return cgst2;
            }
            set
            {
                cgst2 = value;
            }
        }
        public GSTR8_Cess2 cess
        {
            get
            {
                return cess2;
            }
            set
            {
                cess2 = value;
            }
        }
        public string debit_id
        {
            get
            {
                return debit_id2;
            }
            set
            {
                debit_id2 = value;
            }
        }
        public GSTR8_Igst2 igst
        {
            get
            {
                return igst2;
            }
            set
            {
                igst2 = value;
            }
        }
    }

    /// <summary>
    /// tax_pay and tax_paid are independent lists; nothing pairs entry i of one with entry i of the
    /// other or keeps their counts equal.
    /// </summary>
    public class GSTR8_Txpd
    {
        private string error_msg2;
        private string error_cd2;
        /// <summary>
        /// Both lists are null after construction, and the setters keep the caller's List instance
        /// rather than a copy.
        /// </summary>
        private List<GSTR8_TaxPay> tax_pay2;
        private List<GSTR8_TaxPaid> tax_paid2;

        public GSTR8_Txpd()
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
        public List<GSTR8_TaxPay> tax_pay
        {
            get
            {
                return tax_pay2;
            }
            set
            {
                tax_pay2 = value;
            }
        }
        public List<GSTR8_TaxPaid> tax_paid
        {
            get
            {
                return tax_paid2;
            }
            set
            {
                tax_paid2 = value;
            }
        }
    }


    /// <summary>
    /// Five-field shape with no tot that uses tax where GSTR8_Igst2 uses tx, so mapping from that
    /// class means copying tx into tax and leaving tot out.
    /// </summary>
    public class GSTR8_Igst3
    {
        private int tax2;
        private int intr2;
        private int pen2;
        private int fee2;
        private int oth2;

        public GSTR8_Igst3()
        {
        }

        public int tax
        {
            get
            {
                return tax2;
            }
            set
            {
                tax2 = value;
            }
        }
        public int intr
        {
            get
            {
                return intr2;
            }
            set
            {
                intr2 = value;
            }
        }
        public int pen
        {
            get
            {
                return pen2;
            }
            set
            {
                pen2 = value;
            }
        }
        public int fee
        {
            get
            {
                return fee2;
            }
            set
            {
                fee2 = value;
            }
        }
        public int oth
        {
            get
            {
                return oth2;
            }
            set
            {
                oth2 = value;
            }
        }
    }

    /// <summary>
    /// Same five ints as GSTR8_Igst3, all defaulting to 0, so an object that is created but never
    /// filled reads as zero amounts.
    /// </summary>
    public class GSTR8_Cgst3
    {
        private int tax2;
        private int intr2;
        private int pen2;
        private int fee2;
        private int oth2;

        public GSTR8_Cgst3()
        {
        }

        public int tax
        {
            get
            {
                return tax2;
            }
            set
            {
                tax2 = value;
            }
        }
        public int intr
        {
            get
            {
                return intr2;
            }
            set
            {
                intr2 = value;
            }
        }
        public int pen
        {
            get
            {
                return pen2;
            }
            set
            {
                pen2 = value;
            }
        }
        public int fee
        {
            get
            {
                return fee2;
            }
            set
            {
                fee2 = value;
            }
        }
        public int oth
        {
            get
            {
                return oth2;
            }
            set
            {
                oth2 = value;
            }
        }
    }

    /// <summary>
    /// Field layout matches GSTR8_Cgst3 exactly, yet the classes are unrelated, so a GSTR8_Cgst3
    /// value cannot be assigned to the sgst property of GSTR8_RefClaim.
    /// </summary>
    public class GSTR8_Sgst3
    {
        private int tax2;
        private int intr2;
        private int pen2;
        private int fee2;
        private int oth2;

        public GSTR8_Sgst3()
        {
        }

        public int tax
        {
            get
            {
                return tax2;
            }
            set
            {
                tax2 = value;
            }
        }
        public int intr
        {
            get
            {
                return intr2;
            }
            set
            {
                intr2 = value;
            }
        }
        public int pen
        {
            get
            {
                return pen2;
            }
            set
            {
                pen2 = value;
            }
        }
        public int fee
        {
            get
            {
                return fee2;
            }
            set
            {
                fee2 = value;
            }
        }
        public int oth
        {
            get
            {
                return oth2;
            }
            set
            {
                oth2 = value;
            }
        }
    }

    /// <summary>
    /// Unlike GSTR8_Cess2 it has no tot and names the tax amount tax; GSTR8_RefClaim.cess uses this
    /// class, while GSTR8_TaxPaid.cess uses GSTR8_Cess2.
    /// </summary>
    public class GSTR8_Cess3
    {
        private int tax2;
        private int intr2;
        private int pen2;
        private int fee2;
        private int oth2;

        public GSTR8_Cess3()
        {
        }

        public int tax
        {
            get
            {
                return tax2;
            }
            set
            {
                tax2 = value;
            }
        }
        public int intr
        {
            get
            {
                return intr2;
            }
            set
            {
                intr2 = value;
            }
        }
        public int pen
        {
            get
            {
                return pen2;
            }
            set
            {
                pen2 = value;
            }
        }
        public int fee
        {
            get
            {
                return fee2;
            }
            set
            {
                fee2 = value;
            }
        }
        public int oth
        {
            get
            {
                return oth2;
            }
            set
            {
                oth2 = value;
            }
        }

    }

    /// <summary>
    /// Each of igst, cgst, sgst and cess is null until assigned, not an object of zeros, so readers
    /// must check for null before reading amounts such as igst.tax.
    /// </summary>
    public class GSTR8_RefClaim
    {
        /// <summary>
        /// error_msg and error_cd sit next to the claim data; setting them does not clear or change
        /// the amount objects.
        /// </summary>
        private string error_msg2;
        private string error_cd2;
        private GSTR8_Igst3 igst2;
        private GSTR8_Cgst3 cgst2;
        private GSTR8_Sgst3 sgst2;
        private GSTR8_Cess3 cess2;
        /// <summary>
        /// bankacc and db_no are plain strings with no format or length checks here.
        /// </summary>
        private string bankacc2;
        private string db_no2;

        public GSTR8_RefClaim()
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
        /// <summary>
        /// Stores the given GSTR8_Igst3 reference, so later changes to that object through the
        /// caller's variable show up here too.
        /// </summary>
        public GSTR8_Igst3 igst
        {
            get
            {
                return igst2;
            }
            set
            {
                igst2 = value;
            }
        }
        public GSTR8_Cgst3 cgst
        {
            get
            {
                return cgst2;
            }
            set
            {
                cgst2 = value;
            }
        }
        public GSTR8_Sgst3 sgst
        {
            get
            {
                return sgst2;
            }
            set
            {
                sgst2 = value;
            }
        }
        public GSTR8_Cess3 cess
        {
            get
            {
                return cess2;
            }
            set
            {
                cess2 = value;
            }
        }
        public string bankacc
        {
            get
            {
                return bankacc2;
            }
            set
            {
                bankacc2 = value;
            }
        }
        /// <summary>
        /// db_no is stored as given and is not linked by any code here to GSTR8_TaxPaid.debit_id or
        /// to any other field.
        /// </summary>
        public string db_no
        {
            get
            {
                return db_no2;
            }
            set
            {
                db_no2 = value;
            }
        }
    }
}
