using System;
using GSTEntity;
using MySql.Data.MySqlClient;

namespace Support
{
    /// <summary>The statement the entity is marked for (EntityBaseNew.ScriptType), as its number.</summary>
    public static class EntityOperationReader
    {
        public static int GetOperation(EntityBaseNew entity) { return (int)entity.ScriptType(); }
    }
}
