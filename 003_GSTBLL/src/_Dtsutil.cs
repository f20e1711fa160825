using System.Data;

namespace GSTBLL
{
    /// <summary>The empty result a report business method returns when its call does not succeed.</summary>
    public static class _Dtsutil
    {
        public static DataSet CreateDataSet() { return new DataSet(); }
    }
}
