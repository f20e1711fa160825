using System;
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>
    /// The return-profile data access of GetRemotClassObject.12.cs (GST_ManageReturnProfile_DALC): the
    /// profile rows are written by BaseDALC.InsertNew; their read query is not part of this source, so the
    /// read stops with NotSupportedException.
    /// </summary>
    internal sealed class PlaceholderDALC : BaseDALC
    {
        public PlaceholderDALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }

        public DataSet GST_ManageReturnProfile_DALC_GetData(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            throw new NotSupportedException("The return profile query is not part of this source.");
        }
    }
}
