using System;
using System.Collections.Generic;
using System.Windows.Forms;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The row, carrier and dialog helpers of the challan, company and computation-list business classes.</summary>
    public static class utl
    {
        public static WebtelException.WebtelException GetNewException()
        {
            return new WebtelException.WebtelException();
        }

        /// <summary>The server could not be reached: Retry tries again, Cancel gives up.</summary>
        public static DialogResult RetryInsertEntry(bll_UtilFunction owner)
        {
            return owner.ShowMessageSrvConn();
        }

        public static DialogResult ShowExceptionBox(bll_UtilFunction owner, Exception ex, string caption)
        {
            return owner.ShowMessageError(ex, caption);
        }

        public static byte[] GetByteArrayFromObject(List<EntityPChild> rows)
        {
            return bll_Util.ObjectToByteArray(rows);
        }

        public static void AddEntityToList(List<EntityPChild> rows, EntityPChild row)
        {
            rows.Add(row);
        }

        public static void PushDataEntityToParent(EntityPChild row, object entity)
        {
            row.AddParent(entity);
        }

        public static void PushDataEntityToChild(EntityPChild row, object child)
        {
            row.ChildEntityList.Add(child);
        }

        /// <summary>Appends the entity to the child records of an entity.</summary>
        public static void PushDataEntityToChild(List<EntityBaseNew> children, EntityBaseNew child)
        {
            children.Add(child);
        }
    }
}
