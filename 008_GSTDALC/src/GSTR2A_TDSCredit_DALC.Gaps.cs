using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GSTR2A_TDSCredit_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GSTR2A_TDSCredit_DALC
    {
        private DataSet PerformLinqDataBind<T>(IDictionary queries, ref T error) where T : WebtelException.WebtelException, new()
        {
            return DalcQueryRunner.Select(this, queries, ref error);
        }
    }
}
