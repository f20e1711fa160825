using System;
using GSTEntity;
using MySql.Data.MySqlClient;

namespace Support
{
    /// <summary>The MySQL type of the property the entity's cursor is on.</summary>
    public static class CursorPropertyMySqlTypeReader
    {
        public static MySqlDbType GetDbType(EntityBaseNew entity) { return MySqlTypeMapper.GetDbType(entity, entity.getPropertyName()); }
    }
}
