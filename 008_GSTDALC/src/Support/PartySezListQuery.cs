/*
 * Forwards the SEZ party-list lookup to PartyMaster_DALC with every argument unchanged.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>PartyMaster_DALC.GetDataPartylistByPartyNewSEZ, the call the facade reaches under this name.</summary>
    public static class PartySezListQuery
    {
        public static DataSet GetDataPartylistByPartyNewSEZ(PartyMaster_DALC dalc, long Assesseeid, long PremiseId, string PartyName, string ColumnName, string PartyGSTIN, ref BrasatiaException.BrasatiaException webexception)
        {
            // Both sides take a ref BrasatiaException, so no carrier object is needed.
            return dalc.GetDataPartylistByPartyNewSEZ(Assesseeid, PremiseId, PartyName, ColumnName, PartyGSTIN, ref webexception);
        }
    }
}
