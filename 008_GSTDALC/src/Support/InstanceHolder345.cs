using System;
using GSTEntity;
using MySql.Data.MySqlClient;

namespace Support
{
    /// <summary>The MySQL type of the property the entity's cursor is on.</summary>
    public static class InstanceHolder345
    {
        public static MySqlDbType GetDbType(EntityBaseNew entity) { return InstanceHolder254.GetDbType(entity, entity.getPropertyName()); }
    }
}
