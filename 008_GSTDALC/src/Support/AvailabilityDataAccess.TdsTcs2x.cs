using System;
using System.Data;

namespace Support
{
    /// <summary>
    /// The month's GSTR-2X TDS/TCS credit rows (GST_TdsTcs2x_DALC_GetCurrentMonthData of GetRemotClassObject.12.cs).
    /// The rows are written by BaseDALC.InsertNew; their read query is not part of this source, so the read
    /// stops with NotSupportedException.
    /// </summary>
    internal sealed partial class AvailabilityDataAccess
    {
        public DataSet GST_TdsTcs2x_DALC_GetCurrentMonthData(long AssesseeId, long PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            throw new NotSupportedException("The GSTR-2X TDS/TCS credit query is not part of this source.");
        }
    }
}
