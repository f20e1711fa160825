/*
 * Groups a checksum string and eleven nested amount records into one object, each reached through
 * a get/set property that stores and returns exactly what was assigned. The fields have no
 * initialisers, so chksum and every class-typed record start as null and must be checked before
 * their members are read.
 */
using ELDABEX.API.GSTR9;

namespace ELDABEX.API.GSTR9
{
    public class GSTR9_RECORDS_Table8
    {
        /// <summary>
        /// Stays null until set; nothing here computes it from the other properties, so changing a
        /// nested amount does not update it.
        /// </summary>
        private string _chksum;
        private GSTR9_RECORDS_Itc2a _itc2a;
        private GSTR9_RECORDS_ItcTot _itcTot;
        private GSTR9_RECORDS_ItcInwdSupp _itcInwdSupp;
        private GSTR9_RECORDS_ItcNtAvaild _itcNtAvaild;
        private GSTR9_RECORDS_ItcNtEleg _itcNtEleg;
        /// <summary>
        /// The three Iog records are separate classes with identical members, so one cannot be
        /// assigned to another's property without copying its four amounts.
        /// </summary>
        private GSTR9_RECORDS_IogTaxpaid _iogTaxpaid;
        private GSTR9_RECORDS_IogItcAvaild _iogItcAvaild;
        private GSTR9_RECORDS_IogItcNtavaild _iogItcNtavaild;
        private GSTR9_RECORDS_DifferenceABC _differenceABC;
        private GSTR9_RECORDS_DifferenceGH _differenceGH;
        private GSTR9_RECORDS_TotItcLapsed _totItcLapsed;

        /// <summary>
        /// Public names such as itc_2a and tot_itc_lapsed differ from their backing field names, so
        /// any code that reads members by name through reflection sees these lowercase, underscored
        /// names.
        /// </summary>
        public string chksum
        {
            get
            {
                return _chksum;
            }
            set
            {
                _chksum = value;
            }
        }
        public GSTR9_RECORDS_Itc2a itc_2a
        {
            get
            {
                return _itc2a;
            }
            set
            {
                _itc2a = value;
            }
        }
        public GSTR9_RECORDS_ItcTot itc_tot
        {
            get
            {
                return _itcTot;
            }
            set
            {
                _itcTot = value;
            }
        }
        public GSTR9_RECORDS_ItcInwdSupp itc_inwd_supp
        {
            get
            {
                return _itcInwdSupp;
            }
            set
            {
                _itcInwdSupp = value;
            }
        }
        public GSTR9_RECORDS_ItcNtAvaild itc_nt_availd
        {
            get
            {
                return _itcNtAvaild;
            }
            set
            {
                _itcNtAvaild = value;
            }
        }
        public GSTR9_RECORDS_ItcNtEleg itc_nt_eleg
        {
            get
            {
                return _itcNtEleg;
            }
            set
            {
                _itcNtEleg = value;
            }
        }
        public GSTR9_RECORDS_IogTaxpaid iog_taxpaid
        {
            get
            {
                return _iogTaxpaid;
            }
            set
            {
                // Stores the reference, not a copy: the same GSTR9_RECORDS_IogTaxpaid placed in
                // two tables is shared, so later changes to its amounts show through both.
                _iogTaxpaid = value;
            }
        }
        public GSTR9_RECORDS_IogItcAvaild iog_itc_availd
        {
            get
            {
                return _iogItcAvaild;
            }
            set
            {
                _iogItcAvaild = value;
            }
        }
        public GSTR9_RECORDS_IogItcNtavaild iog_itc_ntavaild
        {
            get
            {
                return _iogItcNtavaild;
            }
            set
            {
                _iogItcNtavaild = value;
            }
        }
        public GSTR9_RECORDS_DifferenceABC differenceABC
        {
            get
            {
                return _differenceABC;
            }
            set
            {
                _differenceABC = value;
            }
        }
        public GSTR9_RECORDS_DifferenceGH differenceGH
        {
            get
            {
                return _differenceGH;
            }
            set
            {
                _differenceGH = value;
            }
        }
        public GSTR9_RECORDS_TotItcLapsed tot_itc_lapsed
        {
            get
            {
                return _totItcLapsed;
            }
            set
            {
                _totItcLapsed = value;
            }
        }
    }
}
