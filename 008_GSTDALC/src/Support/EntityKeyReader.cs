using System;
using GSTEntity;
using MySql.Data.MySqlClient;

namespace Support
{
    /// <summary>The entity's id; 0 for a new one (EntityBaseNew.getIdDetails).</summary>
    public static class EntityKeyReader
    {
        public static long GetKey(EntityBaseNew entity) { return entity.getIdDetails(); }
    }
}
