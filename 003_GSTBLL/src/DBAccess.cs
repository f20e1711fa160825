using System.Collections.Generic;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>Puts the entered entity into its row, and turns the queued rows into the byte[] the server object's members take (import-of-goods business classes).</summary>
    public class DBAccess
    {
        public void fnGST_one_getPchild(object entity, EntityPChild row) { DRAMEVIK.StaticTools.DRAMEVIKComUtilities.CloneProperties(row, entity); }
        public byte[] GetBinaryArray(List<EntityPChild> rows) { return bll_Util.ObjectToByteArray(rows); }
    }
}
