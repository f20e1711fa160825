using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>
    /// Builds the parent/child holders the business classes send to the server, and turns them
    /// into the byte[] the server object's methods take (BinaryFormatter, as the server reads it).
    /// </summary>
    public static class bll_Util
    {
        /// <summary>Makes the entity the holder's parent record.</summary>
        public static void AddObjectToParentEPC(EntityPChild holder, object entity)
        {
            holder.AddParent(entity);
        }

        public static void AddObjectEPC_To_EPCCollection(List<EntityPChild> holders, EntityPChild holder)
        {
            holders.Add(holder);
        }

        public static byte[] ObjectToByteArray(object value)
        {
            using (MemoryStream stream = new MemoryStream())
            {
                new BinaryFormatter().Serialize(stream, value);
                return stream.ToArray();
            }
        }
    }
}
