/*
 * Assembles ten sections into one JSON object: four lists of entries that each carry an ITC type
 * and amounts, and six single objects holding tax amounts. supp_non_rchrg, supp_rchrg_unreg,
 * supp_rchrg_reg, tran1, tran2 and other lack JsonProperty and serialize under their property
 * names. The constructor creates no list, so a caller must assign one before adding entries, or a
 * NullReferenceException follows.
 */
using System.Collections.Generic;
using Newtonsoft.Json;

namespace ELDABEX.API.GSTR9
{
    public class GSTR9_Table6
    {
        private List<GSTR9_SuppNonRchrg> _supp_non_rchrgfield;
        private List<GSTR9_SuppRchrgUnreg> _supp_rchrg_unregfield;
        private List<GSTR9_SuppRchrgReg> _supp_rchrg_regfield;
        private List<GSTR9_Iog> _iogfield;
        private GSTR9_Ios _iosfield;
        private GSTR9_Isd _isdfield;
        private GSTR9_ItcClmd _itc_clmdfield;
        private GSTR9_Tran1 _tran1field;
        private GSTR9_Tran2 _tran2field;
        private GSTR9_Other _otherfield;

        public GSTR9_Table6() { }

        /// <summary>
        /// A null list and an empty list serialize differently: with default settings, null is
        /// written as null and empty as [].
        /// </summary>
        public List<GSTR9_SuppNonRchrg> supp_non_rchrg
        {
            get { return _supp_non_rchrgfield; }
            set { _supp_non_rchrgfield = value; }
        }

        public List<GSTR9_SuppRchrgUnreg> supp_rchrg_unreg
        {
            get { return _supp_rchrg_unregfield; }
            set { _supp_rchrg_unregfield = value; }
        }

        public List<GSTR9_SuppRchrgReg> supp_rchrg_reg
        {
            get { return _supp_rchrg_regfield; }
            set { _supp_rchrg_regfield = value; }
        }

        /// <summary>
        /// Unlike the other lists, this one's element type has no central or state amounts, only
        /// integrated and cess.
        /// </summary>
        [JsonProperty("iog")]
        public List<GSTR9_Iog> InputOutputGoods
        {
            get { return _iogfield; }
            set { _iogfield = value; }
        }

        [JsonProperty("ios")]
        public GSTR9_Ios InputOutputServices
        {
            get { return _iosfield; }
            set { _iosfield = value; }
        }

        [JsonProperty("isd")]
        public GSTR9_Isd InputServiceDistributor
        {
            get { return _isdfield; }
            set { _isdfield = value; }
        }

        [JsonProperty("itc_clmd")]
        public GSTR9_ItcClmd ItcClaimed
        {
            get { return _itc_clmdfield; }
            set { _itc_clmdfield = value; }
        }

        /// <summary>
        /// tran1 and tran2 hold only central and state amounts, matching the two-field Tran1 and
        /// Tran2 types.
        /// </summary>
        public GSTR9_Tran1 tran1
        {
            get { return _tran1field; }
            set { _tran1field = value; }
        }

        public GSTR9_Tran2 tran2
        {
            get { return _tran2field; }
            set { _tran2field = value; }
        }

        public GSTR9_Other other
        {
            get { return _otherfield; }
            set { _otherfield = value; }
        }
    }
}
