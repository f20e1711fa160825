using System;
using GSTEntity;
using MySql.Data.MySqlClient;

namespace Support
{
    /// <summary>The name of the property the entity's cursor is on (EntityBaseNew.getPropertyName).</summary>
    public static class InstanceHolder250
    {
        public static string GetFieldName(EntityBaseNew entity) { return entity.getPropertyName(); }
    }
}
