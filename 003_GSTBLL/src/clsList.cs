/*
 * Appends a finished row of any type to the caller's list.
 */
using System.Collections.Generic;

namespace GSTBLL
{
    /// <summary>Queues a finished row.</summary>
    public static class clsList
    {
        public static void AddListRecord_Type<T>(List<T> rows, T row) { rows.Add(row); }
    }
}
