using System;
using GSTEntity;
using MySql.Data.MySqlClient;

namespace Support
{
    /// <summary>The name of the property the entity's cursor is on (EntityBaseNew.getPropertyName).</summary>
    public static class PropertyNameGetter
    {
        public static string GetPropertyName(EntityBaseNew entity) { return entity.getPropertyName(); }
    }
}
