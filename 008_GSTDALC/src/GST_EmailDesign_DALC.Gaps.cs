using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_EmailDesign_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_EmailDesign_DALC
    {
        private static class Constants
        {
            public const string OPERATION_SUCCESS = "OPERATION_SUCCESS";
            public const string OPERATION_FAIL = "OPERATION_FAIL";
        }

        private static class FunctionResult
        {
            public static void SetObjectException(WebtelException.WebtelException error, string code)
            {
                if (error != null)
                    error.ErrorNo = code;
            }
        }

        private static class ModFunctions
        {
            /// <summary>The DataSet compressed, as 003's Get_EmailDoc opens it (DataSetCodec.DecompressDataSet).</summary>
            public static byte[] DataSetToByteArray(DataSet data)
            {
                return DataSetCodec.CompressDataSet(data);
            }

            public static void LogMessage(WebtelException.WebtelException error, object text)
            {
                DalcLog.Error(error, text);
            }
        }
    }
}
