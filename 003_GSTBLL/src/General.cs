using System.Collections.Generic;

namespace GSTBLL
{
    /// <summary>Queues a finished row.</summary>
    public static class General
    {
        public static void AddObjectToGenericList<T>(List<T> rows, T row)
        {
            rows.Add(row);
        }
    }
}
