using System.Data;

namespace GSTBLL
{
    /// <summary>Hands out the empty DataSet a business read starts with (and returns when the call fails).</summary>
    public static class EmptyDataSetFactory
    {
        public static DataSet getNewDataSet() { return new DataSet(); }
        public static DataSet CreateDataSet() { return new DataSet(); }
    }
}
