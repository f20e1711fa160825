/*
 * Defines three top-level containers: one for fetched return data, one for data to be saved, and
 * one for the cash and credit offset pair. The fetched shape holds single section objects plus a
 * tx_pmt block. The save shape has no payment block and keeps inter_sup as a list. No class sets
 * or checks its members, so every section is null until assigned.
 */
using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR3B 
{
    /// <summary>
    /// Of the three classes only this one carries [Serializable]; the save and offset classes lack
    /// it, which matters for any formatter that demands the attribute.
    /// </summary>
    [Serializable]
    public class GSTR3B_GETTOTAL
    {
        public  GSTR3B_GETTOTAL()
        {
        }
        public string gstin { get; set; }
        public string ret_period { get; set; }
        public GSTR3B_GET_SupDetails sup_details { get; set; }
        /// <summary>
        /// inter_sup is a single object here but a list in GSTR3B_SAVETOTAL, so the two shapes
        /// cannot be copied property by property.
        /// </summary>
        public GSTR3B_GET_InterSup inter_sup { get; set; }
        public GSTR3B_GET_ItcElg itc_elg { get; set; }
        public GSTR3B_GET_InwardSup inward_sup { get; set; }
        /// <summary>
        /// tx_pmt exists only in the fetched shape; GSTR3B_SAVETOTAL has no counterpart.
        /// </summary>
        public GSTR3B_GET_TxPmt tx_pmt { get; set; }
        public GSTR3B_GET_IntrLtfee intr_ltfee { get; set; }
    }
    public class GSTR3B_SAVETOTAL
    {
        private string _gstin;
        private string _retperiod;
        private GSTR3B_SAVE_SupDetails _supdetails;
        private List<GSTR3B_SAVE_InterSup> _intersup;
        private GSTR3B_SAVE_ItcElg _itcelg;
        private GSTR3B_SAVE_InwardSup _inwardsup;
        private GSTR3B_SAVE_IntrLtfee _intrltfee;
        public GSTR3B_SAVETOTAL()
        {
        }

        public string gstin
        {
            get { return _gstin; }
            set { _gstin = value; }

        }
        public string ret_period
        {
            get { return _retperiod; }
            set { _retperiod = value; }
        }
        public GSTR3B_SAVE_SupDetails sup_details
        {
            get { return _supdetails; }
            set { _supdetails = value; }
        }

        public List<GSTR3B_SAVE_InterSup> inter_sup
        {
            get { return _intersup; }
            set { _intersup = value; }
        }


        public GSTR3B_SAVE_ItcElg itc_elg
        {
            get { return _itcelg; }
            set { _itcelg = value; }
        }
        public GSTR3B_SAVE_InwardSup inward_sup
        {
            get { return _inwardsup; }
            set { _inwardsup = value; }
        }
        public GSTR3B_SAVE_IntrLtfee intr_ltfee
        {
            get { return _intrltfee; }
            set { _intrltfee = value; }
        }
    }
    public class GSTR3B_OffsetLiabilitydataTOTAL
    {
        /// <summary>
        /// pdcash is a list while pditc is a single object, the same pairing that GSTR3B_GET_TxPmt
        /// uses.
        /// </summary>
        private List<GSTR3B_GET_Pdcash> _pdcash;
        private GSTR3B_GET_Pditc _pditc;
        public GSTR3B_OffsetLiabilitydataTOTAL()
        {
        }

        public List<GSTR3B_GET_Pdcash> pdcash
        {
            get { return _pdcash; }
            set { _pdcash = value; }
        }
         public GSTR3B_GET_Pditc pditc
        {
            get { return _pditc; }
            set { _pditc = value; }
        }
    }
}
