using System.Collections.Generic;
using System.Windows.Forms;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The call helpers of the rate-wise, reclaim, report and template business classes.</summary>
    public static class GSTCommonMethod
    {
        /// <summary>The server ends its transaction within each call; nothing is left open here.</summary>
        public static void CommitTransaction(GetRemotClassObject remoteClient)
        {
            remoteClient.CommitTransaction();
        }

        /// <summary>The server could not be reached: Retry tries again, Cancel leaves the application.</summary>
        public static DialogResult ConnectionRetryDialogbox(bll_UtilFunction owner)
        {
            return owner.ShowMessageSrvConn();
        }

        public static void ApplicationExit(bll_UtilFunction owner)
        {
            owner.ExitApplication();
        }

        public static void GetEntityPChild(EntityPChild row, object entity)
        {
            row.AddParent(entity);
        }

        public static void AddToList(List<EntityPChild> rows, EntityPChild row)
        {
            rows.Add(row);
        }

        public static byte[] ObjectToByteArray(object rows)
        {
            return bll_Util.ObjectToByteArray(rows);
        }
        public static bool StringCompare(string first, string second)
        {
            return string.Equals(first, second, System.StringComparison.Ordinal);
        }

        /// <summary>
        /// True when the text is all digits and, when a second text is given, differs from it (the
        /// advance-tax push checks a location's state code against several state codes this way).
        /// </summary>
        public static bool IsStringNumeric(string value, string other)
        {
            string text = (value ?? string.Empty).Trim();
            if (text.Length == 0)
                return false;
            foreach (char c in text)
                if (!char.IsDigit(c))
                    return false;
            return string.IsNullOrEmpty(other) || text != other.Trim();
        }
    }
}
