using System;
using GSTEntity;
using MySql.Data.MySqlClient;

namespace Support
{
    /// <summary>The column that ties the entity to its parent (EntityBaseNew.GetFKRelationKeyName).</summary>
    public static class EntityNameReader
    {
        public static string GetName(EntityBaseNew entity) { return entity.GetFKRelationKeyName(); }
    }
}
