using System;
using GSTEntity;
using MySql.Data.MySqlClient;

namespace Support
{
    /// <summary>The parent key column of a repeated child (EntityBaseNew.getParentRepeaterRelationKeyName).</summary>
    public static class EntityIdKeyReader
    {
        public static string GetIdKey(EntityBaseNew entity) { return entity.getParentRepeaterRelationKeyName(); }
    }
}
