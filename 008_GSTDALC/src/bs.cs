using System;
using System.Collections;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// The encoded table is not part of this source; this loader exists only so that its callers compile.
    /// GetString(id) hands out pieces of SQL text by number (gst_jobworkmaster_DALC builds its
    /// queries from them), so every job that needs one of them stops here with NotSupportedException.
    /// getdata runs a finished query collection through BaseDALC (DalcQueryRunner).
    /// </summary>
    internal static class bs
    {
        public static string GetString(int id)
        {
            throw new NotSupportedException("The encoded string table is not part of this source (id " + id + ").");
        }

        public static DataSet getdata<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException, new()
        {
            return DalcQueryRunner.Select(dalc, queries, ref error);
        }
    }
}
