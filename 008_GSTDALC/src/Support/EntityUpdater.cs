using System.Collections.Generic;
using GSTDALC;
using GSTEntity;

namespace Support
{
    /// <summary>Updates a list of parent/child entities through a DALC (BaseDALC.UpdateNew, one transaction).</summary>
    public static class EntityUpdater
    {
        public static bool Update<T>(BaseDALC dalc, List<EntityPChild> entities, ref T webexception) where T : WebtelException.WebtelException
        {
            WebtelException.WebtelException error = webexception;
            if (error == null)
                error = new WebtelException.WebtelException();
            return dalc.UpdateNew(entities, ref error);
        }

        /// <summary>Saves entities marked for insert or delete (UpdateNew saves each by its ScriptType).</summary>
        public static bool InsertOrDeleteData<T>(BaseDALC dalc, List<EntityPChild> entities, ref T webexception) where T : WebtelException.WebtelException { return Update(dalc, entities, ref webexception); }
        public static bool InsertOrDeleteData<T>(BaseDALC dalc, ref T webexception, List<EntityPChild> entities) where T : WebtelException.WebtelException { return Update(dalc, entities, ref webexception); }

        public static bool UpdateSaleRegisterMaster<T>(BaseDALC dalc, List<EntityPChild> entities, ref T webexception) where T : WebtelException.WebtelException { return Update(dalc, entities, ref webexception); }
    }
}
