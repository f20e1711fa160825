using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_ratewise_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_ratewise_DALC
    {
        private DataSet ExecuteDataset<T>(IDictionary queries, ref T error) where T : WebtelException.WebtelException, new()
        {
            return DalcQueryRunner.Select(this, queries, ref error);
        }

        private const string preInitSP = "preInitSP";
        private const string SUBMETHOD_NAME3 = "SUBMETHOD_NAME3";
        private const string SUBMETHOD_NAME5 = "SUBMETHOD_NAME5";

        /// <summary>The output cursor argument the procedures take last.</summary>
        private const string CUR_OUTPUT = "CUR_OUTPUT";

        /// <summary>The form types the invoice-wise report tells apart (FormType argument).</summary>
        private const int FORMTYPE_GSTR1 = 1;
        private const int FORMTYPE_EXPORT = 2;

        /// <summary>The years from which the PAN-level and e-way-bill-level reports apply are not part of this source.</summary>
        private static int PanLevelValidationYear { get { throw new NotSupportedException("The PAN-level validation year is not part of this source."); } }
        private static int EBillLevelValidationYear { get { throw new NotSupportedException("The e-way-bill validation year is not part of this source."); } }
    }
}
