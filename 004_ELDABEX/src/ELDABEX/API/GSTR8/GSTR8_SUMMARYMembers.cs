using Newtonsoft.Json;

namespace ELDABEX.API.GSTR8
{
    /// <summary>The name under which GSTR8ApiClient reads the refund claim: refclm is ref_claim.</summary>
    public partial class GSTR8_SUMMARY
    {
        [JsonIgnore]
        public GSTR8_RefClaim refclm { get { return ref_claim; } set { ref_claim = value; } }
    }
}
