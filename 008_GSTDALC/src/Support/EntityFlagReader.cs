using System;
using GSTEntity;
using MySql.Data.MySqlClient;

namespace Support
{
    /// <summary>Puts the entity's cursor on its first property and tells whether that is the Id (EntityBaseNew.IsFirstPropertyId).</summary>
    public static class EntityFlagReader
    {
        public static bool GetFlag(EntityBaseNew entity) { return entity.IsFirstPropertyId(); }
    }
}
