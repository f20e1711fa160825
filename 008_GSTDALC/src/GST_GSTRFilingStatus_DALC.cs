/*
 * Reads GSTR filing status rows through the base class's Get_Data, either by tagged assessee,
 * premises, financial year, month and return type arguments or by a single numeric ID. Each method
 * puts one table-name entry into a new dictionary; its value is the procedure name, '->' and the
 * arguments. Success logs 0; on any exception the method logs -1 with the exception text and
 * returns an empty DataSet.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Data.OleDb;
using MySql.Data.MySqlClient;

using GSTUtility;
using GSTEntity;
using BrasatiaException;

namespace GSTDALC
{
    public partial class GST_GSTRFilingStatus_DALC : BaseDALC
    {
        private Dictionary<string, string> _selectParams;
        private Dictionary<string, string> _selectParamsId;

        public GST_GSTRFilingStatus_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass)
        {
        }

        #region SeletRecord

        /// <summary>
        /// AssesseeID and PremiseID are doubles written in their default string form, so 10 and 2
        /// appear as '&lt;AssesseeID&gt;~10&lt;AssesseeID&gt;&lt;PremiseID&gt;~2&lt;PremiseID&gt;'.
        /// </summary>
        public DataSet GetDataGST_GSTRFilingStatusList(double AssesseeID, double PremiseID, int Fyear, int MonthID, string objReturnType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            _selectParams = new Dictionary<string, string>();
            try
            {
                _selectParams.Add("GST_GSTRFilingStatus", "uspGST_GSTRFilingStatus_List" + "->" + "<AssesseeID>~" + AssesseeID + "<AssesseeID><PremiseID>~" + PremiseID + "<PremiseID><FYear>~" + Fyear + "<FYear><MonthID>~" + MonthID + "<MonthID><ReturnType>~" + objReturnType + "<ReturnType>");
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

        /// <summary>
        /// prmId is a double placed straight after '-&gt;' with no tag; for example, 12 gives
        /// 'uspGST_GSTRFilingStatus_List_ById-&gt;12'.
        /// </summary>
        public DataSet GetDataGST_GSTRFilingStatusById(double prmId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            _selectParamsId = new Dictionary<string, string>();
            try
            {
                _selectParamsId.Add("GST_GSTRFilingStatus", "uspGST_GSTRFilingStatus_List_ById" + "->" + prmId);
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

        /// <summary>
        /// Checks the save status. It uses the same procedure as GetDataGST_GSTRFilingStatusList,
        /// passing tagged assessee, premises, year, month and return type arguments rather than a
        /// single ID.
        /// </summary>
        public DataSet CheckGSTRSaveStatus(long AsseesseID, long PremiseID, int MonthId, int Fyear, string objReturnType, ref BrasatiaException.BrasatiaException webexception)
        {
            // MonthId comes before Fyear in the parameters, but the tags still put FYear ahead of
            // MonthID. The argument string therefore matches the list method's for the same
            // whole-number values; only the ID types differ (long here, double there).
            DataSet ds = new DataSet();
            _selectParams = new Dictionary<string, string>();
            try
            {
                _selectParams.Add("GST_GSTRFilingStatus", "uspGST_GSTRFilingStatus_List" + "->" + "<AssesseeID>~" + AsseesseID + "<AssesseeID><PremiseID>~" + PremiseID + "<PremiseID><FYear>~" + Fyear + "<FYear><MonthID>~" + MonthId + "<MonthID><ReturnType>~" + objReturnType + "<ReturnType>");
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

    }
}
