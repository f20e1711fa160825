using System;
using System.Collections;

namespace GSTUtility
{
    /// <summary>Small readers the import settings forms share.</summary>
    public static class Read_Common
    {
        /// <summary>The innermost exception's message ("" for null).</summary>
        public static string GetExceptionError(Exception ex)
        {
            return ex == null ? "" : ex.GetBaseException().Message;
        }

        /// <summary>The index of the first item whose text equals the filter (case ignored), -1 when none.</summary>
        public static int GetSelectedGSTRIndex(ArrayList dataField, string filter)
        {
            if (dataField == null)
                return -1;
            for (int i = 0; i < dataField.Count; i++)
                if (string.Equals(Convert.ToString(dataField[i]), filter, StringComparison.OrdinalIgnoreCase))
                    return i;
            return -1;
        }
    }
}
