/*
 * Groups ten section objects into one JSON object, and every child starts as null until a caller
 * assigns it. JsonProperty gives most children readable C# names while keeping short JSON keys.
 * zero_rtd, amd_pos and amd_neg have no attribute and so serialize under their own property names.
 * The Nil, NonGst, CrNt2, DrNt2, AmdPos2 and AmdNeg2 children each carry a single txval.
 */
using Newtonsoft.Json;

namespace ELDABEX.API.GSTR9
{
    public class GSTR9_Table5
    {
        private GSTR9_ZeroRtd _zero_rtdfield;

        private GSTR9_Sez2 _sezfield;
        private GSTR9_Rchrg2 _rchrgfield;
        private GSTR9_Exmt _exmtfield;
        private GSTR9_Nil _nilfield;
        private GSTR9_NonGst _non_gstfield;
        private GSTR9_CrNt2 _cr_ntfield;
        private GSTR9_DrNt2 _dr_ntfield;
        private GSTR9_AmdPos2 _amd_posfield;
        private GSTR9_AmdNeg2 _amd_negfield;

        public GSTR9_Table5() { }

        /// <summary>
        /// Its JSON key is the property name itself, so renaming this property silently renames the
        /// key in the payload.
        /// </summary>
        public GSTR9_ZeroRtd zero_rtd
        {
            get { return _zero_rtdfield; }
            set { _zero_rtdfield = value; }
        }

        [JsonProperty("sez")]
        public GSTR9_Sez2 SezSupplies
        {
            get { return _sezfield; }
            set { _sezfield = value; }
        }

        [JsonProperty("rchrg")]
        public GSTR9_Rchrg2 ReverseCharge
        {
            get { return _rchrgfield; }
            set { _rchrgfield = value; }
        }

        [JsonProperty("exmt")]
        public GSTR9_Exmt Exempted
        {
            get { return _exmtfield; }
            set { _exmtfield = value; }
        }

        /// <summary>
        /// The NilRated property reads and writes the nil key, and holds a GSTR9_Nil with one
        /// txval.
        /// </summary>
        [JsonProperty("nil")]
        public GSTR9_Nil NilRated
        {
            get { return _nilfield; }
            set { _nilfield = value; }
        }

        [JsonProperty("non_gst")]
        public GSTR9_NonGst NonGstSupplies
        {
            get { return _non_gstfield; }
            set { _non_gstfield = value; }
        }

        [JsonProperty("cr_nt")]
        public GSTR9_CrNt2 CreditNotes
        {
            get { return _cr_ntfield; }
            set { _cr_ntfield = value; }
        }

        [JsonProperty("dr_nt")]
        public GSTR9_DrNt2 DebitNotes
        {
            get { return _dr_ntfield; }
            set { _dr_ntfield = value; }
        }

        /// <summary>
        /// Like zero_rtd, this is read and written under the key amd_pos because it has no
        /// attribute.
        /// </summary>
        public GSTR9_AmdPos2 amd_pos
        {
            get { return _amd_posfield; }
            set { _amd_posfield = value; }
        }

        /// <summary>
        /// Serialized as amd_neg, and its object carries only a txval, just like amd_pos.
        /// </summary>
        public GSTR9_AmdNeg2 amd_neg
        {
            get { return _amd_negfield; }
            set { _amd_negfield = value; }
        }
    }
}
