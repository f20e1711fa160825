/*
 * Reads and updates GSTR filing step and submit status for one assessee, premises, financial year,
 * month and return type. Read methods pack their inputs as '<Tag>~value<Tag>' after a procedure
 * name and '->'. They put the result in a dictionary keyed by table name and pass it to the base
 * class's Get_Data; some add two or three entries so that one call requests several result sets.
 * The update path builds MySQL parameters and calls Save, and GetSubmit_FilingStatus reduces the
 * first returned row to two 0/1 flags. Errors are caught and logged with -1, and the method's
 * initial result is returned.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Data.OleDb;
using MySql.Data.MySqlClient;
using System.Reflection;
using GSTUtility;
using GSTEntity;
using GSTDALC;
using BrasatiaException;

namespace GSTDALC
{
    public partial class GST_GSTRFilingModuleSteps_DALC : BaseDALC
    {
        /// <summary>
        /// Each method replaces its field with a new dictionary before adding entries, so nothing
        /// from an earlier call is sent again.
        /// </summary>
        private Dictionary<string, string> _selectParams;
        private Dictionary<string, string> _selectParamsId;

        public GST_GSTRFilingModuleSteps_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass)
        {
        }

        #region Get Data

        /// <summary>
        /// Sends the list procedure with no arguments; if Get_Data throws, ds keeps its initial
        /// empty DataSet and that is returned.
        /// </summary>
        public DataSet GetDataGST_GSTRFilingModuleStepsList(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            _selectParams = new Dictionary<string, string>();
            try
            {
                _selectParams.Add("GST_GSTRFilingModuleSteps", "uspGST_GSTRFilingModuleSteps_List");
                ds = Get_Data(_selectParams, ref webexception);
                BrasatiaError.Log("0");
            }
            catch (Exception ex)
            {
                BrasatiaError.Log("-1");
                BrasatiaError.WriteLog(Utility.GetException(ex));
            }
            return ds;
        }

        public DataSet GetDataGST_GSTRFilingModuleStepsById(long prmId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            _selectParamsId = new Dictionary<string, string>();
            try
            {
                // The ID follows '->' untagged, so prmId 7 gives
                // 'uspGST_GSTRFilingModuleSteps_List_ById->7'.
                _selectParamsId.Add("GST_GSTRFilingModuleSteps", "uspGST_GSTRFilingModuleSteps_List_ById" + "->" + prmId);
                ds = Get_Data(_selectParamsId, ref webexception);
                BrasatiaError.Log("0");
            }
            catch (Exception ex)
            {
                BrasatiaError.Log("-1");
                BrasatiaError.WriteLog(Utility.GetException(ex));
            }
            return ds;
        }


        public DataSet GetDataGST_GSTRFilingModuleStepsStatus(long AsseesseID, long PremiseID, int MonthId, int Fyear, string ReturnType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            _selectParamsId = new Dictionary<string, string>();
            try
            {
                // Each argument sits between two identical tags after a '~'; for example,
                // AsseesseID 10 gives '<AssesseeID>~10<AssesseeID>'. Tags run AssesseeID,
                // PremiseID, FYear, MonthID, ReturnType, which is not the parameter order.
                _selectParamsId.Add("GST_GSTRFilingStatus", "uspGST_GSTRFilingModuleSteps_List_ById" + "->" + "<AssesseeID>~" + AsseesseID + "<AssesseeID><PremiseID>~" + PremiseID + "<PremiseID><FYear>~" + Fyear + "<FYear><MonthID>~" + MonthId + "<MonthID><ReturnType>~" + ReturnType + "<ReturnType>");
                // This entry uses a second key with the same procedure and identical arguments, so
                // Get_Data receives two requests for the same data under two table names.
                _selectParamsId.Add("GST_GSTRFilingModuleStepsStatus", "uspGST_GSTRFilingModuleSteps_List_ById" + "->" + "<AssesseeID>~" + AsseesseID + "<AssesseeID><PremiseID>~" + PremiseID + "<PremiseID><FYear>~" + Fyear + "<FYear><MonthID>~" + MonthId + "<MonthID><ReturnType>~" + ReturnType + "<ReturnType>");

                ds = Get_Data(_selectParamsId, ref webexception);
                BrasatiaError.Log("0");
            }
            catch (Exception ex)
            {
                BrasatiaError.Log("-1");
                BrasatiaError.WriteLog(Utility.GetException(ex));
            }
            return ds;
        }

        /// <summary>
        /// Uses the same procedure and key as the status entry above, with an added Action tag
        /// placed between FYear and MonthID.
        /// </summary>
        public DataSet CheckGSTRSubmitFillingStatus(long AsseesseID, long PremiseID, int MonthId, int Fyear, string ReturnType, string Action, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            _selectParamsId = new Dictionary<string, string>();
            try
            {
                _selectParamsId.Add("GST_GSTRFilingStatus", "uspGST_GSTRFilingModuleSteps_List_ById" + "->" + "<AssesseeID>~" + AsseesseID + "<AssesseeID><PremiseID>~" + PremiseID + "<PremiseID><FYear>~" + Fyear + "<FYear><Action>~" + Action + "<Action><MonthID>~" + MonthId + "<MonthID><ReturnType>~" + ReturnType + "<ReturnType>");
                ds = Get_Data(_selectParamsId, ref webexception);
                BrasatiaError.Log("0");
            }
            catch (Exception ex)
            {
                BrasatiaError.Log("-1");
                BrasatiaError.WriteLog(Utility.GetException(ex));
            }
            return ds;
        }

        public DataSet GetGSTRSubmitDataResponse(long AsseesseID, long PremiseID, int MonthId, int Fyear, string ReturnType, string Action, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            _selectParamsId = new Dictionary<string, string>();
            try
            {
                // The RequestStatus tag always carries an empty value, so the argument string ends
                // '<RequestStatus>~<RequestStatus>'.
                _selectParamsId.Add("GST_GSTRFilingModuleSteps", "uspGST_GSTRFilingModuleSteps_ByIdResponse" + "->" + "<AssesseeID>~" + AsseesseID + "<AssesseeID><PremiseID>~" + PremiseID + "<PremiseID><FYear>~" + Fyear + "<FYear><Action>~" + Action + "<Action><MonthID>~" + MonthId + "<MonthID><ReturnType>~" + ReturnType + "<ReturnType><RequestStatus>~" + "" + "<RequestStatus>");
                ds = Get_Data(_selectParamsId, ref webexception);
                BrasatiaError.Log("0");
            }
            catch (Exception ex)
            {
                BrasatiaError.Log("-1");
                BrasatiaError.WriteLog(Utility.GetException(ex));
            }
            return ds;
        }


        #endregion



        #region UpdateRecord

        /// <summary>
        /// Writes RequestStatus and ResponseStatusCode for the step row identified by RefID. The
        /// save runs only when AppDatabasetype is MySql; for any other type nothing is written and
        /// false is returned. The Save call sits outside the try, so the catch covers only the
        /// logging.
        /// </summary>
        public bool UpdateGSTRFilingModuleStepsList_ByUSPName(string RefID, string Status, string StatusCode, ref BrasatiaException.BrasatiaException webexception)
        {

            bool returnVal = false;
            if ((int)AppDatabasetype == Convert.ToInt32(GSTEnum.DatabaseType.MySql))//MYSQL
            {
                List<MySqlParameter> _param = new List<MySqlParameter>();
                // All three values, including the ID, are added as string parameters.
                _param.Add(AddStringParameter("ID", RefID));
                _param.Add(AddStringParameter("RequestStatus", Status));
                _param.Add(AddStringParameter("ResponseStatusCode", StatusCode));
                returnVal = Save("uspGST_GSTRFilingModuleSteps_Update", _param, ref webexception);

            }

            try
            {
                // Logs 0 when Save reported success and 1 otherwise, under the DALMain category
                // with the current user and method name.
                if (returnVal == true)
                {
                    phase1.Log("DALMain", CurUser + "->" + MethodInfo.GetCurrentMethod().Name + "->" + "0");
                }
                else
                    phase1.Log("DALMain", CurUser + "->" + MethodInfo.GetCurrentMethod().Name + "->" + "1");
            }
            catch (Exception ex)
            {
                phase1.Log("DALMain", CurUser + "->" + MethodInfo.GetCurrentMethod().Name + "->" + "-1");
                LOG.WriteLog("DALMain", ScreenMode + "->" + MethodInfo.GetCurrentMethod().Name + "->" + Utility.GetException(ex));
            }
            return returnVal;
        }
        #endregion


        #region SaveStatus

        /// <summary>
        /// Returns true once the status query runs without throwing, even if it yields no rows.
        /// Filed and Submit start at 0 and become 1 only through the checks below.
        /// </summary>
        public bool GetSubmit_FilingStatus(long AsseesseID, long PremiseID, int MonthId, int Fyear, string ReturnType, out int Filed, out int Submit, ref BrasatiaException.BrasatiaException webexception)
        {
            bool returnStatus = false;
            Filed = 0;
            Submit = 0;
            DataSet ds = new DataSet();
            _selectParamsId = new Dictionary<string, string>();

            try
            {
                // MonthID is the first tag here, ahead of AssesseeID, PremiseID, FYear and
                // ReturnType.
                _selectParamsId.Add("GST_GSTRFilingModuleSteps", "uspGST_GSTRFilingSubmit_Filed_status" + "->" + "<MonthID>~" + Convert.ToString(MonthId) + "<MonthID><AssesseeID>~" + AsseesseID + "<AssesseeID><PremiseID>~" + PremiseID + "<PremiseID><FYear>~" + Fyear + "<FYear><ReturnType>~" + ReturnType + "<ReturnType>");

                ds = Get_Data(_selectParamsId, ref webexception);
                // This is set before the row is read. If reading the row throws, the catch logs
                // -1, but the method still returns true with whatever flags were already set.
                returnStatus = true;
                phase1.Log("DALMain", CurUser + "->" + MethodInfo.GetCurrentMethod().Name + "->" + "0");

                if (ds != null)
                {
                    if (ds.Tables.Count > 0)
                    {
                        if (ds.Tables[0].Rows.Count > 0)
                        {
                            if (ds.Tables[0].Rows[0][0] != null)
                            {
                                // Flags are read only when the first column of the first row
                                // parses to a number above zero; a non-numeric value throws and is
                                // handled by the catch.
                                if (Convert.ToInt32(ds.Tables[0].Rows[0][0].ToString()) > 0)
                                {
                                    if (Convert.ToInt32(ds.Tables[0].Rows[0][0].ToString()) > 0)
                                    {
                                        // An empty StatusCode gives Submit 1 and a non-empty one
                                        // gives 0, and FilingStatusCode sets Filed the same way.
                                        // Example: first column 3, StatusCode empty and
                                        // FilingStatusCode 'X' give Submit 1 and Filed 0. A
                                        // missing column throws and is handled by the catch.
                                        if (ds.Tables[0].Rows[0]["StatusCode"].ToString().Length == 0)
                                        {
                                            Submit = 1;
                                        }
                                        else
                                        {
                                            Submit = 0;
                                        }

                                        if (ds.Tables[0].Rows[0]["FilingStatusCode"].ToString().Length == 0)
                                        {
                                            Filed = 1;
                                        }
                                        else
                                        {
                                            Filed = 0;
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                phase1.Log("DALMain", CurUser + "->" + MethodInfo.GetCurrentMethod().Name + "->" + "-1");
                LOG.WriteLog("DALMain", ScreenMode + "->" + MethodInfo.GetCurrentMethod().Name + "->" + Utility.GetException(ex));
            }

            return returnStatus;

        }
        #endregion
        /// <summary>
        /// GET STATUS DATA SET 
        /// </summary>
        public DataSet GetSubmitStatusDS(long AsseesseID, long PremiseID, int MonthId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            // Requests two result sets with the same month, assessee, premises and year arguments:
            // the check procedure under GST_GSTRFilingModuleSteps and the submit list under
            // MST_SubmitGSTR.
            DataSet ds = new DataSet();
            _selectParamsId = new Dictionary<string, string>();

            try
            {
                // The argument string ends with the FYear value and carries no ReturnType tag.
                _selectParamsId.Add("GST_GSTRFilingModuleSteps", "uspGST_CheckSubmitGSTR" + "->" + "<MonthID>~" + Convert.ToString(MonthId) + "<MonthID><AssesseeID>~" + AsseesseID + "<AssesseeID><PremiseID>~" + PremiseID + "<PremiseID><FYear>~" + Fyear);
                _selectParamsId.Add("MST_SubmitGSTR", "uspMST_SubmitGSTR_List" + "->" + "<MonthID>~" + Convert.ToString(MonthId) + "<MonthID><AssesseeID>~" + AsseesseID + "<AssesseeID><PremiseID>~" + PremiseID + "<PremiseID><FYear>~" + Fyear);

                ds = Get_Data(_selectParamsId, ref webexception);

                BrasatiaError.Log("0");
            }
            catch (Exception ex)
            {
                BrasatiaError.Log("-1");
                BrasatiaError.WriteLog(Utility.GetException(ex));
            }
            return ds;
        }

        /// <summary>
        /// This overload adds a third entry, MST_SubmitGSTR_Quarterly; its first two entries match
        /// the shorter overload.
        /// </summary>
        public DataSet GetSubmitStatusDS(long AsseesseID, long PremiseID, int MonthId, int Fyear, int monthidQuterly, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            _selectParamsId = new Dictionary<string, string>();

            try
            {
                _selectParamsId.Add("GST_GSTRFilingModuleSteps", "uspGST_CheckSubmitGSTR" + "->" + "<MonthID>~" + Convert.ToString(MonthId) + "<MonthID><AssesseeID>~" + AsseesseID + "<AssesseeID><PremiseID>~" + PremiseID + "<PremiseID><FYear>~" + Fyear);
                _selectParamsId.Add("MST_SubmitGSTR", "uspMST_SubmitGSTR_List" + "->" + "<MonthID>~" + Convert.ToString(MonthId) + "<MonthID><AssesseeID>~" + AsseesseID + "<AssesseeID><PremiseID>~" + PremiseID + "<PremiseID><FYear>~" + Fyear);
                // Only this entry uses monthidQuterly. For example, MonthId 5 with monthidQuterly
                // 6 sends MonthID 5 to the first two procedures and 6 to the quarterly one.
                _selectParamsId.Add("MST_SubmitGSTR_Quarterly", "uspMST_SubmitGSTR_List_Quarterly" + "->" + "<MonthID>~" + Convert.ToString(monthidQuterly) + "<MonthID><AssesseeID>~" + AsseesseID + "<AssesseeID><PremiseID>~" + PremiseID + "<PremiseID><FYear>~" + Fyear);

                ds = Get_Data(_selectParamsId, ref webexception);
                BrasatiaError.Log("0");
            }
            catch (Exception ex)
            {
                BrasatiaError.Log("-1");
                BrasatiaError.WriteLog(Utility.GetException(ex));
            }
            return ds;
        }
    }
}
