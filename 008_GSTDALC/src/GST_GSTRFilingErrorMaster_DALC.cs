/*
 * Reads GSTR filing error records through the base class's Get_Data. Each method builds a
 * one-entry dictionary and returns the DataSet that Get_Data produces. The entry's key is a table
 * name, and its value is a stored procedure name, optionally followed by '->' and an argument.
 * Success logs 0; any exception logs -1 with the exception text and leaves the returned DataSet
 * empty.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTUtility;
using BrasatiaException;

namespace GSTDALC
{
    public partial class GST_GSTRFilingErrorMaster_DALC : BaseDALC
    {
        /// <summary>
        /// Each method assigns a new dictionary to its field before use, so entries never carry
        /// over from one call to the next.
        /// </summary>
        private Dictionary<string, string> _selectParams;
        private Dictionary<string, string> _selectParamsId;

        public GST_GSTRFilingErrorMaster_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass)
        {
        }

        /// <summary>
        /// Calls the list procedure with no arguments after '-&gt;'.
        /// </summary>
        public DataSet GetDataGST_GSTRFilingErrorMasterList(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            _selectParams = new Dictionary<string, string>();
            try
            {
                _selectParams.Add("GST_GSTRFilingErrorMaster", "uspGST_GSTRFilingErrorMaster_List");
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

        public DataSet GetDataGST_GSTRFilingErrorMasterById(long prmId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            _selectParamsId = new Dictionary<string, string>();
            try
            {
                // The ID is appended after '->' as plain text with no tag, so prmId 42 gives
                // 'uspGST_GSTRFilingErrorMaster_List_ById->42'.
                _selectParamsId.Add("GST_GSTRFilingErrorMaster", "uspGST_GSTRFilingErrorMaster_List_ById" + "->" + prmId);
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
        /// The status ID is a double; a whole value such as 15 is appended as '-&gt;15' with no
        /// decimal part.
        /// </summary>
        public DataSet GetGSTRFilingErrorList(double GSTRFillingStatusID, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            _selectParamsId = new Dictionary<string, string>();
            try
            {
                _selectParamsId.Add("GST_GSTRFilingErrorMaster", "uspGSTR_FillingErroe_ByID" + "->" + GSTRFillingStatusID);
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
