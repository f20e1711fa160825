using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_ReclaimITCReverseCompute_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_ReclaimITCReverseCompute_DALC
    {
        private const string preInitSP = "preInitSP";
        private const string SUBMETHOD_NAME3 = "SUBMETHOD_NAME3";
        private const string SUBMETHOD_NAME5 = "SUBMETHOD_NAME5";

        private DataSet ExecuteDataset<T>(IDictionary queries, ref T error) where T : WebtelException.WebtelException, new()
        {
            return DalcQueryRunner.Select(this, queries, ref error);
        }
    }
}
