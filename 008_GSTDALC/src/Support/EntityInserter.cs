/*
 * All four public methods reach Submit, which hands the whole list to the DALC's insert and
 * returns its success flag.
 */
using System.Collections.Generic;
using GSTDALC;
using GSTEntity;

namespace Support
{
    /// <summary>Inserts a list of parent/child entities through a DALC (BaseDALC.InsertNew, one transaction).</summary>
    public static class EntityInserter
    {
        public static bool Submit<T>(BaseDALC dalc, List<EntityPChild> entities, ref T webexception) where T : WebtelException.WebtelException
        {
            // When the caller passes null, a local error object is made for the insert and is not
            // returned through the ref, since T may be narrower than WebtelException.
            WebtelException.WebtelException error = webexception;
            if (error == null)
                error = new WebtelException.WebtelException();
            return dalc.InsertNew(entities, ref error);
        }

        /// <summary>
        /// An alias of Submit that gives the same result for the same input.
        /// </summary>
        public static bool Insert<T>(BaseDALC dalc, List<EntityPChild> entities, ref T webexception) where T : WebtelException.WebtelException { return Submit(dalc, entities, ref webexception); }
        public static bool InsertData<T>(BaseDALC dalc, List<EntityPChild> entities, ref T webexception) where T : WebtelException.WebtelException { return Submit(dalc, entities, ref webexception); }
        public static bool InsertEcomSaleRegisterMaster<T>(BaseDALC dalc, List<EntityPChild> entities, ref T webexception) where T : WebtelException.WebtelException { return Submit(dalc, entities, ref webexception); }
    }
}
