using System;
using GSTEntity;
using MySql.Data.MySqlClient;

namespace Support
{
    /// <summary>The value of the named property (EntityBaseNew.getPropertyValue(name)).</summary>
    public static class EntityIdReader
    {
        public static object GetId(EntityBaseNew entity, string name) { return entity.getPropertyValue(name); }
    }
}
