using System;
using GSTEntity;
using MySql.Data.MySqlClient;

namespace Support
{
    /// <summary>Whether the named property goes into an update (EntityBaseNew.CheckProperty).</summary>
    public static class EntityPropertyChecker
    {
        public static bool Check(EntityBaseNew entity, string name) { return entity.CheckProperty(name); }
    }
}
