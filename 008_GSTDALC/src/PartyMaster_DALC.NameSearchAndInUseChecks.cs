/*
 * Handles three lookups on the party tables: finding parties whose given column equals a name,
 * checking whether a GSTIN belongs to a different party, and checking whether a party id is
 * referenced by other tables. Each method puts one SQL text into the shared requestParams field
 * and runs it through DataRepository.ExecuteDataSet. The table and filters come from the
 * ApplicationRegistration_DALC globals. Trace entries go to WebtelError, not to the webexception
 * argument. Exceptions are logged and swallowed, so callers get an empty DataSet, false or 0.
 */
using System;
using System.Linq;
using System.Data;
using System.Data.SqlClient;
using GSTUtility;
using Microsoft.VisualBasic;

using GSTDALC.Invoice;
using GSTDALC.Challan;
using GSTEntity;

namespace GSTDALC
{
    public partial class PartyMaster_DALC : BaseDALC
    {
        /// <summary>
        /// Returns the rows whose ColumnName column equals PartyName. The ids filter the rows only
        /// at premise level and below, and an empty DataSet comes back if the query fails.
        /// </summary>
        public DataSet GetDataPartylistByParty(Int64 Assesseeid, Int64 PremiseId,string PartyName, string ColumnName, ref WebtelException.WebtelException webexception)
        {
            DataSet dataSetFY = new DataSet();
            // ReadSqlTag runs outside the try, so an exception there reaches the caller instead of
            // being logged.
            requestParams = ApplicationRegistration_DALC.ReadSqlTag();
            try
            {
                // With the PartyMaster type the table is tb_Party and its id column is
                // Assesse_Code; every other type uses tms_gst_party with Assessee_Code.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.PartyMaster)
                {
                    if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyLevel.Assesse)
                    {
                            // At assessee level only the name filter applies. At premise level the
                            // assessee id is added, and at any other level both ids, for example
                            // "where Assesse_Code= 12 and Premise_Code =3 and ...".
                            requestParams.Add(SQLTags.QUERY, "Select *  from  tb_Party where  " + SqlIdentifier(ColumnName) + "= '" + SqlText(PartyName) + "' ");
                    }
                    else if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyLevel.Premise)
                    {
                        requestParams.Add(SQLTags.QUERY, "Select *  from  tb_Party where  Assesse_Code= " + Assesseeid + " and  " + SqlIdentifier(ColumnName) + "= '" + SqlText(PartyName) + "'");
                    }
                    else 
                    {
                        requestParams.Add(SQLTags.QUERY, "Select *  from  tb_Party where  Assesse_Code= " + Assesseeid + " and Premise_Code =" + PremiseId + " and  " + SqlIdentifier(ColumnName) + "= '" + SqlText(PartyName) + "'");
                    }

                }
                else if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyLevel.Assesse)
                {

                    requestParams.Add(SQLTags.QUERY, "Select *  from  tms_gst_party where  " + SqlIdentifier(ColumnName) + "= '" + SqlText(PartyName) + "'");
                }

                else if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyLevel.Premise)
                {
                    requestParams.Add(SQLTags.QUERY, "Select *  from  tms_gst_party where  Assessee_Code= " + Assesseeid + " and  " + SqlIdentifier(ColumnName) + "= '" + SqlText(PartyName) + "'");
                }
                else
                {
                    requestParams.Add(SQLTags.QUERY, "Select *  from  tms_gst_party where  Assessee_Code= " + Assesseeid + " and Premise_Code =" + PremiseId + " and  " + SqlIdentifier(ColumnName) + "= '" + SqlText(PartyName) + "'");
                }
            
                    // webexception goes by ref to the runner, while the trace just below is
                    // written to WebtelError.
                    dataSetFY = DataRepository.ExecuteDataSet(this, requestParams, ref webexception);
               
                Log.log(WebtelError, ErrorConstants.DATA_PROCESSED);

            }
            catch (Exception exception)
            {
                Log.log(WebtelError, ErrorConstants.ERROR);
                ExceptionUtility.LogException(WebtelError, ExceptionUtility.GetDotNetOrDbException(exception));

            }
            return dataSetFY;
        }
        public bool IsGSTINExist(string PartyCode, string GSTIN, long AssesseeId, long PremiseId, ref WebtelException.WebtelException webexception)
        {
            bool isExist = false;
            try
            {
                // Doubling single quotes keeps a name such as O'Neil inside the literal as
                // O''Neil; a null becomes an empty string.
                string safePartyCode = (PartyCode ?? string.Empty).Replace("'", "''");
                string safeGSTIN = (GSTIN ?? string.Empty).Replace("'", "''");
                requestParams = ApplicationRegistration_DALC.ReadSqlTag();
                if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyLevel.Assesse)  
                {
                    // UPPER on both sides makes the match case-insensitive. Excluding the given
                    // Party_Code keeps the party's own row from counting, so editing a party with
                    // its current GSTIN returns false.
                    requestParams.Add(SQLTags.QUERY, "Select GSTIN from  tms_gst_party where  UPPER(Party_Code) <> UPPER('" + safePartyCode + "') and UPPER(GSTIN) = UPPER('" + safeGSTIN + "') and Assessee_Code = " + AssesseeId + "");

                }
                else if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyLevel.Premise)
                {
                    requestParams.Add(SQLTags.QUERY, "Select GSTIN from  tms_gst_party where  UPPER(Party_Code) <> UPPER('" + safePartyCode + "') and UPPER(GSTIN) = UPPER('" + safeGSTIN + "') and Assessee_Code =" + AssesseeId + " and premise_code =" + PremiseId + " ");
                }
                
                
                // At levels other than assessee and premise no QUERY key is added, and the request
                // is sent without one.
                DataSet dataSetFY = DataRepository.ExecuteDataSet(this, requestParams, ref webexception);
                Log.log(WebtelError, ErrorConstants.DATA_PROCESSED);
                // Any matching row means the GSTIN is used by another party; a missing table
                // raises an exception, which is caught and leaves false.
                if (dataSetFY.Tables[CommonColumnName.TABLEINDEXVAL].Rows.Count > 0)
                {
                    isExist = true;
                }

            }
            catch (Exception exception)
            {
                Log.log(WebtelError, ErrorConstants.ERROR);
                ExceptionUtility.LogException(WebtelError, ExceptionUtility.GetDotNetOrDbException(exception));
            }
            return isExist;
        }

        /// <summary>
        /// Returns 0 when the party id appears in none of the listed tables, and a non-zero value
        /// when at least one row comes back.
        /// </summary>
        public int IsExistParty_InOtherTbl(Int64 prmPartyId, ref WebtelException.WebtelException webexception)
        {
            int intResult = 0;
            string strQuery = "";
            try
            {
                
                requestParams = ApplicationRegistration_DALC.ReadSqlTag();
                // UNION merges the eight selects and drops duplicate values; each arm casts its
                // value to the Rate_Code name so the column reads the same whatever table matched.
                strQuery = "Select RATE_CODE From tbtb_Rates" +
                ControlChars.CrLf + " Where" +
                ControlChars.CrLf + " RATE_CODE = " + prmPartyId +
                ControlChars.CrLf + " Union" +
                ControlChars.CrLf + " Select Tally_Ledger_name As Rate_Code From tb_Party_Tally_Ledger Where Party_Code = " + prmPartyId +
                ControlChars.CrLf + " Union" +
                ControlChars.CrLf + " Select Tally_Ledger_name As Rate_Code From Tb_Tally_Transaction Where Party_Code = " + prmPartyId +
                ControlChars.CrLf + " Union" +
                ControlChars.CrLf + " Select Tally_Ledger_name  As Rate_Code from  tb_tally_voucher_party Where Party_Code = " + prmPartyId +
                ControlChars.CrLf + " Union" +
                ControlChars.CrLf + " Select Tally_Ledger_name As Rate_Code from tb_it_imports Where Party_Code = " + prmPartyId +
                ControlChars.CrLf + " Union" +
                ControlChars.CrLf + " Select Tally_Ledger_name As Rate_Code from  tbsol_service_order Where Customer_Party_Code = " + prmPartyId +
                ControlChars.CrLf + " Union" +
                ControlChars.CrLf + " Select Tally_Ledger_name As Rate_Code from  tb_vat_import_inv Where Customer_Party_Code = " + prmPartyId +
                ControlChars.CrLf + " Union" +
                ControlChars.CrLf + " Select Tally_Ledger_name As Rate_Code from  tb_vat_employee Where Emp_Party_Code = " + prmPartyId +
                ControlChars.CrLf + " ";

                // The query goes in under the RATE_CODE key, not QUERY, and the result is read
                // back from the table with that same name.
                requestParams.Add(ConstVariable.RATE_CODE, strQuery);

                DataSet dataSetFY = DataRepository.ExecuteDataSet(this, requestParams, ref webexception);
                Log.log(WebtelError, ErrorConstants.DATA_PROCESSED);
                if (dataSetFY.Tables[ConstVariable.RATE_CODE].Rows.Count > 0)
                {
                    // The first row's value is parsed. A numeric value such as "57" gives 57,
                    // while a ledger name such as "Sales" fails to parse and gives 0.
                    intResult = ManipulationUtility.iIntEx(dataSetFY.Tables[ConstVariable.RATE_CODE].Rows[0][CommonColumnName.RATE_CODE]);
                    // A value that parsed to 0 or failed to parse still marks the party as in use,
                    // so it becomes 1 and only an empty result returns 0.
                    if (intResult == 0)
                    {
                        intResult = 1;
                    }

                }

            }
            catch (Exception exception)
            {
                Log.log(WebtelError, ErrorConstants.ERROR);
                ExceptionUtility.LogException(WebtelError, ExceptionUtility.GetDotNetOrDbException(exception));
            }
            return intResult;
        }

    }
}
