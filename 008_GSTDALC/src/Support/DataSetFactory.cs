using System.Data;

namespace Support
{
    /// <summary>The empty data set a facade member returns when it runs no query.</summary>
    public static class DataSetFactory
    {
        public static DataSet Create() { return new DataSet(); }
    }
}
