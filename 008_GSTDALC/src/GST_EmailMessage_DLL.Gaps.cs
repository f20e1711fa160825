using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_EmailMessage_DLL calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_EmailMessage_DLL
    {
        private static class utility
        {
            /// <summary>The program folder, where the helper programs are installed.</summary>
            public static string defPath()
            {
                return System.Windows.Forms.Application.StartupPath + System.IO.Path.DirectorySeparatorChar;
            }
        }

        private static class Constants
        {
            /// <summary>A blank quoted token.</summary>
            public const string CHAR_BLANK_DOUBLE_QUOTE = "\"\"";
            public const int INT_NEGATIVE_VALUE = -1;
            public const string OPERATION_SUCCESS = "OPERATION_SUCCESS";
            public const string OPERATION_FAIL = "OPERATION_FAIL";

            /// <summary>The save-message program's file name is not part of this source.</summary>
            public static string GST_CMD_SAVE_MSG_FILE
            {
                get { throw new NotSupportedException("The save-message program is not part of this source."); }
            }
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
            public static void LogMessage(WebtelException.WebtelException error, object text)
            {
                DalcLog.Error(error, text);
            }
        }

        /// <summary>Starts the e-mail sending program for the premises (StartMailProcess, the same six arguments in order).</summary>
        public bool Call_GST_EmailMessageExe_DLL(long assesseeId, long premiseId, int startDate, int sendType, string retryIds, string dbName, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException error = webexception ?? new BrasatiaException.BrasatiaException();
            bool result = StartMailProcess(assesseeId, premiseId, startDate, sendType, retryIds, dbName, ref error);
            webexception = error as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }
    }
}
