using System;
using GSTEntity;
using MySql.Data.MySqlClient;

namespace Support
{
    /// <summary>The value of the property the entity's cursor is on (EntityBaseNew.getPropertyValue).</summary>
    public static class InstanceHolder252
    {
        public static object GetValue(EntityBaseNew entity) { return entity.getPropertyValue(); }
    }
}
