/*
 * Describes one ledger entry. It holds error text and code, two dates and a time kept as raw
 * strings, and a description. It also holds four amount objects (igst, cgst, sgst, cess) and four
 * balance objects of the bal3 types. The remaining members are a type string, a total amount, a
 * total balance, a period string and a reference. Each public property only returns or overwrites
 * its private field, so no member depends on another and they can be set in any order.
 */
using System;

namespace ELDABEX.API.Ledger
{
    /// <summary>
    /// Tr Object Class
    /// </summary>
    public class CashLedger_Tr
    {
        /// <summary>
        /// The string fields default to null, not empty, when a setter is never called.
        /// </summary>
        private string a_error_msg;
        private string a_error_cd;
        /// <summary>
        /// The dates and time are kept as strings with no parsing or format check, so the text
        /// comes back exactly as assigned. Any date ordering or arithmetic needs the caller to
        /// parse them first.
        /// </summary>
        private string a_dpt_dt;
        private string a_rpt_dt;
        private string a_dpt_time;
        private string a_desc;
        /// <summary>
        /// All eight nested references start as null. Code reading igst.Tax or cessbal.Total must
        /// assign or null-check the object first.
        /// </summary>
        private CashLedger_Igst a_igst;
        private CashLedger_Cgst a_cgst;
        private CashLedger_Sgst a_sgst;
        private CashLedger_Cess a_cess;
        /// <summary>
        /// The balance fields use the separate bal3 classes rather than the amount classes. So a
        /// CashLedger_Igst cannot be assigned to igstbal, even though both types have the same six
        /// members.
        /// </summary>
        private CashLedger_Igstbal3 a_igstbal;
        private CashLedger_Cgstbal3 a_cgstbal;
        private CashLedger_Sgstbal3 a_sgstbal;
        private CashLedger_Cessbal3 a_cessbal;
        /// <summary>
        /// The field a_tr_typ is exposed under the different public name trType2. Any code that
        /// reads or maps this value by property name must use trType2.
        /// </summary>
        private string a_tr_typ;
        /// <summary>
        /// tot_tr_amt and tot_rng_bal are stored values, not sums. Setting igst.Total = 50 and
        /// cgst.Total = 25 leaves tot_tr_amt at 0 until it is set.
        /// </summary>
        private double a_tot_tr_amt;
        private double a_tot_rng_bal;
        /// <summary>
        /// ret_period and refNo are free strings, and no format is enforced on them.
        /// </summary>
        private string a_ret_period;
        private string a_refNo;
        /// <summary>
        /// error_msg Aaribule
        /// </summary>
        public string error_msg
        {
            get
            {
                return a_error_msg;
            }
            set
            {
                a_error_msg = value;
            }
        }
        /// <summary>
        /// error_cd Aaribule
        /// </summary>
        public string error_cd
        {
            get
            {
                return a_error_cd;
            }
            set
            {
                a_error_cd = value;
            }
        }
        /// <summary>
        /// dpt_dt Aaribule
        /// </summary>
        public string dpt_dt
        {
            get
            {
                return a_dpt_dt;
            }
            set
            {
                a_dpt_dt = value;
            }
        }
        /// <summary>
        /// rpt_dt Aaribule
        /// </summary>
        public string rpt_dt
        {
            get
            {
                return a_rpt_dt;
            }
            set
            {
                a_rpt_dt = value;
            }
        }
        /// <summary>
        /// dpt_time Aaribule
        /// </summary>
        public string dpt_time
        {
            get
            {
                return a_dpt_time;
            }
            set
            {
                a_dpt_time = value;
            }
        }
        /// <summary>
        /// desc Aaribule
        /// </summary>
        public string desc
        {
            get
            {
                return a_desc;
            }
            set
            {
                a_desc = value;
            }
        }
        /// <summary>
        /// igst Aaribule
        /// </summary>
        public CashLedger_Igst igst
        {

            get
            {
                return a_igst;
            }
            set
            {
                a_igst = value;
            }
        }
        /// <summary>
        /// cgst Aaribule
        /// </summary>
        public CashLedger_Cgst cgst
        {

            get
            {
                return a_cgst;
            }
            set
            {
                a_cgst = value;
            }
        }
        /// <summary>
        /// sgst Aaribule
        /// </summary>
        public CashLedger_Sgst sgst
        {

            get
            {
                return a_sgst;
            }
            set
            {
                a_sgst = value;
            }
        }
        /// <summary>
        /// cess Aaribule
        /// </summary>
        public CashLedger_Cess cess
        {

            get
            {
                return a_cess;
            }
            set
            {
                a_cess = value;
            }
        }
        /// <summary>
        /// igstbal3 Aaribule
        /// </summary>
        public CashLedger_Igstbal3 igstbal
        {

            get
            {
                return a_igstbal;
            }
            set
            {
                a_igstbal = value;
            }
        }
        /// <summary>
        /// cgstbal3 Aaribule
        /// </summary>
        public CashLedger_Cgstbal3 cgstbal
        {

            get
            {
                return a_cgstbal;
            }
            set
            {
                a_cgstbal = value;
            }
        }
        /// <summary>
        /// sgstbal3 Aaribule
        /// </summary>
        public CashLedger_Sgstbal3 sgstbal
        {

            get
            {
                return a_sgstbal;
            }
            set
            {
                a_sgstbal = value;
            }
        }
        /// <summary>
        /// cessbal3 Aaribule
        /// </summary>
        public CashLedger_Cessbal3 cessbal
        {

            get
            {
                return a_cessbal;
            }
            set
            {
                a_cessbal = value;
            }
        }
        /// <summary>
        /// trType2 Aaribule
        /// </summary>
        public string trType2
        {
            get
            {
                // Returns a_tr_typ unchanged, which is null if nothing was assigned.
                return a_tr_typ;
            }
            set
            {
                a_tr_typ = value;
            }
        }
        /// <summary>
        /// tot_tr_amt Amount Aaribule
        /// </summary>
        public double tot_tr_amt
        {
            get
            {
                return a_tot_tr_amt;
            }
            set
            {
                a_tot_tr_amt = value;
            }
        }
        /// <summary>
        /// tot_rng_bal Amount Aaribule
        /// </summary>
        public double tot_rng_bal
        {
            // This value is independent of the Total in each of the four bal3 objects, and the
            // class does nothing to keep them consistent.
            get
            {
                return a_tot_rng_bal;
            }
            set
            {
                a_tot_rng_bal = value;
            }
        }
        /// <summary>
        /// ret_period Aaribule
        /// </summary>
        public string ret_period
        {
            get
            {
                return a_ret_period;
            }
            set
            {
                a_ret_period = value;
            }
        }
        /// <summary>
        /// refNo Aaribule
        /// </summary>
        public string refNo
        {
            get
            {
                return a_refNo;
            }
            set
            {
                a_refNo = value;
            }
        }
    }
}
