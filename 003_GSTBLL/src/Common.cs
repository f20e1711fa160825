using System;
using System.Collections.Generic;
using System.Windows.Forms;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>
    /// What the sales register's retry loops and record builders share: the connection mode that
    /// picks the save transport, attaching an entity to the record being filled, the record list
    /// as the byte[] the server takes, and the dialogs of a lost server or a failed call.
    /// </summary>
    internal static class Common
    {
        /// <summary>The connection mode; no setting of this source names one, so it is empty.</summary>
        public static string CMode = string.Empty;

        /// <summary>The first entity attached to an empty record becomes its parent, every later one a child.</summary>
        public static void fnSetChildObject(EntityPChild record, object entity)
        {
            if (record.EntParent == null)
                bll_UtilFunction.BindDataToParent(record, entity);
            else
                bll_UtilFunction.BindDataToChild(record, entity);
        }

        public static byte[] fngetCompressedByteArray(List<EntityPChild> records)
        {
            return GenFunc.CompressToBuffer(records);
        }

        /// <summary>The server could not be reached: Abort gives up the call, Retry tries again, Ignore leaves.</summary>
        public static DialogResult DBNotFoundException(bll_UtilFunction owner)
        {
            return owner.ConnectionErrFound();
        }

        /// <summary>Ends the application unless the user's last answer to the lost server was Retry.</summary>
        public static void SocketException(bll_UtilFunction owner)
        {
            owner.StopPrg();
        }

        public static DialogResult fnShowException(bll_UtilFunction owner, Exception ex, string caption)
        {
            return owner.ShowMessageError(ex, caption);
        }

        /// <summary>The message texts the purchase register reads through Common (GSTBLL.GSTMessages).</summary>
        internal static class GSTMessages
        {
            public static string POS_Down { get { return GSTBLL.GSTMessages.POS_Down; } }
            public static string GSTR2a { get { return GSTBLL.GSTMessages.GSTR2a; } }
            public static string Invoice_Sent { get { return GSTBLL.GSTMessages.Invoice_Sent; } }
            public static string Status_Purchase { get { return GSTBLL.GSTMessages.Status_Purchase; } }
            public static string Invoice_Count { get { return GSTBLL.GSTMessages.Invoice_Count; } }
        }
    }
}
