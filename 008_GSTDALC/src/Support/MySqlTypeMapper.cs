/*
 * Translates the SqlDbType an entity reports for a property into a MySqlDbType, so MySQL
 * parameters can be typed from the same entity metadata. Several SQL Server types collapse into
 * one MySQL type, and anything unlisted becomes VarChar.
 */
using System.Data;
using GSTEntity;
using MySql.Data.MySqlClient;

namespace Support
{
    /// <summary>
    /// The MySQL type of the named property: the entity's SQL Server type
    /// (EntityBaseNew.getPropertyDataType) mapped to its MySQL counterpart.
    /// </summary>
    public static class MySqlTypeMapper
    {
        public static MySqlDbType GetDbType(EntityBaseNew entity, string name)
        {
            switch (entity.getPropertyDataType(name))
            {
                case SqlDbType.BigInt: return MySqlDbType.Int64;
                case SqlDbType.Int: return MySqlDbType.Int32;
                case SqlDbType.SmallInt: return MySqlDbType.Int16;
                // SQL Server tinyint runs 0 to 255, so it maps to an unsigned byte.
                case SqlDbType.TinyInt: return MySqlDbType.UByte;
                case SqlDbType.Bit: return MySqlDbType.Bit;
                // Money and SmallMoney share Decimal with Decimal.
                case SqlDbType.Decimal:
                case SqlDbType.Money:
                case SqlDbType.SmallMoney: return MySqlDbType.Decimal;
                // SQL Server float is 8 bytes and real is 4, hence Double and Float.
                case SqlDbType.Float: return MySqlDbType.Double;
                case SqlDbType.Real: return MySqlDbType.Float;
                case SqlDbType.Date: return MySqlDbType.Date;
                case SqlDbType.DateTime:
                case SqlDbType.DateTime2:
                case SqlDbType.SmallDateTime: return MySqlDbType.DateTime;
                case SqlDbType.Time: return MySqlDbType.Time;
                case SqlDbType.Text:
                case SqlDbType.NText: return MySqlDbType.Text;
                case SqlDbType.Binary:
                case SqlDbType.VarBinary:
                case SqlDbType.Image: return MySqlDbType.Blob;
                // Covers the character types and every unlisted type, such as UniqueIdentifier or
                // Xml, sending them as strings.
                default: return MySqlDbType.VarChar;
            }
        }
    }
}
