using System.Collections.Generic;

namespace GSTBLL
{
    /// <summary>Queues a finished row.</summary>
    public static class General
    {
        /// <summary>The licence folder's name is not part of this source; empty (bll_GSTclsFeature.Folder refuses whatever it is handed).</summary>
        public static readonly string licensefolder = string.Empty;

        public static void AddObjectToGenericList<T>(List<T> rows, T row)
        {
            rows.Add(row);
        }
    }
}
