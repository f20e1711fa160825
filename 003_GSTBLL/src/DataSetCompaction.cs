using System.Data;

namespace GSTBLL
{
    /// <summary>
    /// The DataSet the 2B purchase register hands back from its approval and consolidated lists.
    /// Nothing in this source tells what compacting removes, so the data come back as received.
    /// </summary>
    internal static class DataSetCompaction
    {
        public static DataSet CompactData(this DataSet data)
        {
            return data;
        }
    }
}
