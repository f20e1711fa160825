using System;
using Newtonsoft.Json;

namespace ELDABEX.API.GSTR3 
{
    /// <summary>
    /// Ledger debit amounts offset against input credit, one figure per tax head. Every field is
    /// Int32, so fractional amounts cannot be held and a missing JSON key leaves the field at 0.
    /// </summary>
    public class GSTR3_Pditc2
    {
        private Int32 _i_pdi;
        private Int32 _i_pdc;
        private Int32 _i_ds;
        private Int32 _c_pdi;
        private Int32 _c_pdc;
        private Int32 _s_pdi;
        private Int32 _s_pds;
        private Int32 _cs_pdcs;
        public GSTR3_Pditc2()
        {
        }

        /// <summary>
        /// The JsonProperty names, not the C# property names, are the wire keys; renaming a
        /// property is safe, but changing a string breaks the mapping.
        /// </summary>
        [JsonProperty("i_pdi")]
        public Int32 IntegratedDutyPaid
        {
            get { return _i_pdi; }
            set { _i_pdi = value; }
        }
        [JsonProperty("i_pdc")]
        public Int32 IntegratedCashPaid
        {
            get { return _i_pdc; }
            set { _i_pdc = value; }
        }
        [JsonProperty("i_ds")]
        public Int32 IntegratedDutySet
        {
            get { return _i_ds; }
            set { _i_ds = value; }
        }
        [JsonProperty("c_pdi")]
        public Int32 CentralDutyPaid
        {
            get { return _c_pdi; }
            set { _c_pdi = value; }
        }
        [JsonProperty("c_pdc")]
        public Int32 CentralCashPaid
        {
            get { return _c_pdc; }
            set { _c_pdc = value; }
        }
        [JsonProperty("s_pdi")]
        public Int32 StateDutyPaid
        {
            get { return _s_pdi; }
            set { _s_pdi = value; }
        }
        [JsonProperty("s_pds")]
        public Int32 StateDutySet
        {
            get { return _s_pds; }
            set { _s_pds = value; }
        }
        /// <summary>
        /// Only a cash figure exists for cess here; no other cess field is mapped.
        /// </summary>
        [JsonProperty("cs_pdcs")]
        public Int32 CessCashSet
        {
            get { return _cs_pdcs; }
            set { _cs_pdcs = value; }
        }
    }
}
