/*
 * Starts an external program found under the application's default path to save a message, passing
 * ids and file details on its command line. It returns true once the process has started and does
 * not wait for it to finish. If the program file does not exist it returns false and leaves webex
 * unchanged. On an exception it records failure, logs the error and closes the Process object.
 */
using System;
using WebM.Entities;
using WebtelException;
using System.Diagnostics;
using System.IO;
using WebGSTUtil;

namespace GSTDALC
{
    public partial class GST_EmailMessage_DLL : BaseDALC
    {
        public GST_EmailMessage_DLL(GSTApplicatationClass obj_)
            : base(obj_)
        {
        }

        internal bool StartMailProcess(long prmConferenceId, long prmPremiseId, int prmTimeZoneId, int prmCityId, string prmFilePath, string prmPromptName, ref WebtelException.WebtelException webex)
        {
            bool bSaveAdd = false;
            Process oProc = new Process();

            try
            {
                // The program's full path is the default path with the constant file name
                // appended, so the File.Exists check below depends on both.
                string sProcName = utility.defPath() + Constants.GST_CMD_SAVE_MSG_FILE;
                if (File.Exists(sProcName))
                {
                    // An empty or null path is replaced by a constant rather than quoted, so
                    // something still fills that argument position.
                    if (String.IsNullOrEmpty(prmFilePath))
                    {
                        prmFilePath = Constants.CHAR_BLANK_DOUBLE_QUOTE;
                    }
                    else
                    {
                        prmFilePath = "\"" + prmFilePath + "\"";
                    }

                    // An empty prompt stays empty; String.Join turns a null element into an empty
                    // string, so the command line just ends with a trailing space.
                    if (!String.IsNullOrEmpty(prmPromptName))
                    {
                        prmPromptName = "\"" + prmPromptName + "\"";
                    }

                    // Argument order is fixed: conference, premise, time zone, city, the negative
                    // constant, path, prompt.
                    string[] saArgument = { prmConferenceId.ToString(), prmPremiseId.ToString(), prmTimeZoneId.ToString(), prmCityId.ToString(), Constants.INT_NEGATIVE_VALUE.ToString(), prmFilePath, prmPromptName };

                    // Arguments are joined with single spaces; the path and prompt are quoted so
                    // that spaces inside them do not split them into several arguments.
                    string sParameter = String.Join(" ", saArgument);

                    oProc.StartInfo.FileName = sProcName;
                    oProc.StartInfo.Arguments = sParameter;
                    oProc.StartInfo.WindowStyle = ProcessWindowStyle.Hidden;
                    bool b = oProc.Start();
                    // Set once Start has returned without throwing.
                    bSaveAdd = true;

                    FunctionResult.SetObjectException(webex, Constants.OPERATION_SUCCESS);
                }
            }
            catch (Exception ex)
            {
                FunctionResult.SetObjectException(webex, Constants.OPERATION_FAIL);
                ModFunctions.LogMessage(webex, ex.ToString());
                oProc.Close();
            }

            return bSaveAdd;
        }
    }
}
