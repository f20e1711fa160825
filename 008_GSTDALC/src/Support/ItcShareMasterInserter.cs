using System.Collections.Generic;
using GSTDALC;
using GSTEntity;

namespace Support
{
    /// <summary>Inserts a list of parent/child entities through a DALC (EntityInserter).</summary>
    public static class ItcShareMasterInserter
    {
        public static bool InsertData<T>(BaseDALC dalc, List<EntityPChild> entities, ref T webexception) where T : WebtelException.WebtelException
        {
            return EntityInserter.Submit(dalc, entities, ref webexception);
        }
    }
}
