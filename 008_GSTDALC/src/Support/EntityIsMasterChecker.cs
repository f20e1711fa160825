using System;
using GSTEntity;
using MySql.Data.MySqlClient;

namespace Support
{
    /// <summary>Whether the current property is written as a plain column (EntityBaseNew.MyDataType).</summary>
    public static class EntityIsMasterChecker
    {
        public static bool Check(EntityBaseNew entity) { return entity.MyDataType(); }
    }
}
