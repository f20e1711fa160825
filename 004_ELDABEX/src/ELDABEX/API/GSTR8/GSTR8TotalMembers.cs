using System.Collections.Generic;
using Newtonsoft.Json;

namespace ELDABEX.API.GSTR8
{
    /// <summary>The names under which GSTR8ApiClient reads the note sections: crn is cdnr, crna is cdnra.</summary>
    public partial class GSTR8Total
    {
        [JsonIgnore]
        public List<GSTR8_Cdnr> crn { get { return cdnr; } set { cdnr = value; } }

        [JsonIgnore]
        public List<GSTR8_Cdnra> crna { get { return cdnra; } set { cdnra = value; } }
    }
}
