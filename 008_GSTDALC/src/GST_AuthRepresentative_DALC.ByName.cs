using System.Collections.Generic;
using Support;

namespace GSTDALC
{
    /// <summary>The delete the client's authorised-representative screen calls through GST_AuthRepresentative_DALC_DeleteByAsseseeIdPremiseId.</summary>
    public partial class GST_AuthRepresentative_DALC
    {
        /// <summary>Deletes the authorised representatives of the assessee's premise (the rows GetDataGST_AuthRepresentativeList reads).</summary>
        public bool DeleteByAsseseeIdPremiseId(double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return ParameterisedQuery.Execute(mdl_dbname,
                new List<string> { "DELETE FROM GST_AuthRepresentative WHERE ASSESSEEID = @assessee AND PremiseId = @premise" },
                ref webexception, "@assessee", Assesseeid, "@premise", PremiseId);
        }
    }
}
