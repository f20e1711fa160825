/*
 * Returns the table name the entity reports through getTableName, with nothing cached or checked
 * here.
 */
using System;
using GSTEntity;
using MySql.Data.MySqlClient;

namespace Support
{
    /// <summary>The entity's table (EntityBaseNew.getTableName).</summary>
    public static class EntityTableNameReader
    {
        public static string GetTableName(EntityBaseNew entity) { return entity.getTableName(); }
    }
}
