/*
 * Extension methods on the list of queued rows. Two of them append a row, and three turn the whole
 * list into bytes through the same bll_Util.ObjectToByteArray call, so those three give the same
 * result for the same list.
 */
using System.Collections.Generic;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The queue of rows under construction, turned into the byte[] the server object's members take.</summary>
    public static class EntityListExtensions
    {
        public static byte[] EnToByte(this List<EntityPChild> rows)
        {
            return bll_Util.ObjectToByteArray(rows);
        }
        public static byte[] Serialize(this List<EntityPChild> rows)
        {
            return bll_Util.ObjectToByteArray(rows);
        }
        /// <summary>
        /// The row is appended with no check, so a duplicate or a null row is queued as it is. The
        /// queue keeps the order in which these calls were made.
        /// </summary>
        public static void AddOnlyParent(this List<EntityPChild> rows, EntityPChild row)
        {
            rows.Add(row);
        }
        public static byte[] GetXML(this List<EntityPChild> rows)
        {
            return bll_Util.ObjectToByteArray(rows);
        }
        public static void addListdata(this List<EntityPChild> rows, EntityPChild row)
        {
            rows.Add(row);
        }
    }
}
