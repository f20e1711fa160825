using System.Data;

namespace GSTBLL
{
    /// <summary>Hands out the DataSet a read returns when the server call did not complete: none.</summary>
    public sealed class DataHelper
    {
        static readonly DataHelper instance = new DataHelper();

        public static DataHelper GetInstance()
        {
            return instance;
        }

        public DataSet GetNullDataSet()
        {
            return null;
        }
    }
}
