/*
 * Maps a JSON object of eight numeric debit figures onto a plain class through Newtonsoft.Json.
 * Each JsonProperty attribute ties a short wire key to a longer property name, and that attribute
 * alone decides the key used on read and write.
 */
using System;
using Newtonsoft.Json;

namespace ELDABEX.API.GSTR3 
{
    /// <summary>
    /// Ledger debit amounts offset against input credit, one figure per tax head. Every field is
    /// double, so amounts keep their paise, and a missing JSON key leaves the field at 0.
    /// </summary>
    public class GSTR3_Pditc2
    {
        /// <summary>
        /// Backing fields are named after the wire keys, while the public properties carry
        /// descriptive names; each field is read and written only through its property.
        /// </summary>
        private double _i_pdi;
        private double _i_pdc;
        private double _i_ds;
        private double _c_pdi;
        private double _c_pdc;
        private double _s_pdi;
        private double _s_pds;
        private double _cs_pdcs;
        public GSTR3_Pditc2()
        {
        }

        /// <summary>
        /// Renaming the property leaves the JSON unchanged, but editing the attribute string
        /// changes the key that is read and written.
        /// </summary>
        [JsonProperty("i_pdi")]
        public double IntegratedDutyPaid
        {
            get { return _i_pdi; }
            set { _i_pdi = value; }
        }
        [JsonProperty("i_pdc")]
        public double IntegratedCashPaid
        {
            get { return _i_pdc; }
            set { _i_pdc = value; }
        }
        /// <summary>
        /// The key i_ds lacks the pd part the other keys share, so its mapping to IntegratedDutySet
        /// rests only on this attribute.
        /// </summary>
        [JsonProperty("i_ds")]
        public double IntegratedDutySet
        {
            get { return _i_ds; }
            set { _i_ds = value; }
        }
        [JsonProperty("c_pdi")]
        public double CentralDutyPaid
        {
            get { return _c_pdi; }
            set { _c_pdi = value; }
        }
        [JsonProperty("c_pdc")]
        public double CentralCashPaid
        {
            get { return _c_pdc; }
            set { _c_pdc = value; }
        }
        [JsonProperty("s_pdi")]
        public double StateDutyPaid
        {
            get { return _s_pdi; }
            set { _s_pdi = value; }
        }
        [JsonProperty("s_pds")]
        public double StateDutySet
        {
            get { return _s_pds; }
            set { _s_pds = value; }
        }
        /// <summary>
        /// The cess figure is the only member with the cs prefix, and this class holds just this
        /// one cess amount.
        /// </summary>
        [JsonProperty("cs_pdcs")]
        public double CessCashSet
        {
            get { return _cs_pdcs; }
            set { _cs_pdcs = value; }
        }
    }
}
