using System;
using GSTEntity;
using MySql.Data.MySqlClient;

namespace Support
{
    /// <summary>Moves the entity's cursor to its next property (EntityBaseNew.getNextProperty); false at the end.</summary>
    public static class EntityNextChecker
    {
        public static bool MoveNext(EntityBaseNew entity) { return entity.getNextProperty(); }
    }
}
