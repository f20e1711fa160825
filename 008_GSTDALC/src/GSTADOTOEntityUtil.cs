using System.Collections.Generic;
using GSTEntity;

namespace GSTDALC
{
    /// <summary>The entity lists the clients send as byte[] (List&lt;EntityPChild&gt;, BinaryFormatter), read back.</summary>
    public class GSTADOTOEntityUtil
    {
        public List<EntityPChild> APPLICATION_GSTADOToEntity(byte[] data)
        {
            return Support.EntityListDeserializer.Deserialize(data);
        }
    }
}
