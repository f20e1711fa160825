using System.Collections.Generic;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The DataSet a read returns when the server call did not complete: none.</summary>
    public static class Err_Uitech
    {
        public static System.Data.DataSet getDataSet() { return null; }
    }
}
