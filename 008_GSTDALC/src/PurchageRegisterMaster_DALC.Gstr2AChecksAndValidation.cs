/*
 * Fetches GSTR-2A purchase data and GSTR-3B validation data from MySQL. Some methods build SELECT
 * text from the base class's clause fragments; others call stored procedures. Each method puts its
 * statement either in the shared lstQuery dictionary or in a MySqlParameter list, runs it through
 * ExecuteDataSet and returns the resulting DataSet. lstQuery is an instance field that every call
 * replaces, so all calls on one object share it. Any caught exception is written to the trace log
 * and the empty DataSet created at entry is returned.
 */
using System;
using System.Collections.Generic;
using System.Data;
using BrasatiaException;
using GSTUtility;
using GSTEntity;
using DataAccessLayerCommon;
using MySql.Data.MySqlClient;
using MyLogger;


namespace GSTDALC
{
    public partial class PurchageRegisterMaster_DALC : BaseDALC
    {
        /// <summary>
        /// Returns the GSTR-2A master rows (party GSTIN, document number and date, taxable value,
        /// tax, state code) for one assessee, premise and financial year.
        /// </summary>
        public DataSet CheckGSTR2ATrans(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            // Returned unchanged when the query throws, so callers get an empty DataSet rather
            // than null.
            DataSet returnDs = new DataSet();

            try
            {
                lstQuery = new Dictionary<string, string>();

                // The filter values are numeric parameters concatenated straight into the SQL
                // text. With AssesseeId 5, PremiseId 2 and Fyear 2019, the filter ends in
                // "AM.ASSESSEEID=5 AND AM.PREMISEID=2 AND AM.FYEARID=2019".
                lstQuery.Add(insertquery,
                    string.Concat(selectclause, " AM.AssesseeId, AM.PremiseId, AM.FYearId, AM.MonthId, ",
                    " AM.GSTNo, AM.DocNo, AM.Docdt, AM.TotalTaxableValue, AM.TotalTax, AM.StateCode"
                    , fromclause, " trans_purchage_gstr2a_master AM",
                    whereclause, " AM.ASSESSEEID=", AssesseeId,
                    " AND AM.PREMISEID=", PremiseId, " AND AM.FYEARID=", Fyear));

                returnDs = ExecuteDataSet(lstQuery, ref webexception);
                TraceObj.WriteTraceMessage(BrasatiaError, msgQuerySuccess);
            }
            catch (Exception ex)
            {
                TraceObj.WriteTraceMessage(BrasatiaError, msgExQueryError);
                TraceObj.EntryTraceLog(BrasatiaError, ex.ToString());
            }

            return returnDs;
        }

        /// <summary>
        /// Takes no arguments and calls a parameterless stored procedure. It builds its own error
        /// object through BaseObjectCommonHelper instead of receiving one by ref, so the caller
        /// never sees errors recorded in it.
        /// </summary>
        public DataSet GetPurchaseJan2020Data()
        {
            DataSet returnDs = new DataSet();
            // Created outside the try block, unlike the sibling methods. Unlike them, this method
            // also writes no success trace.
            lstQuery = new Dictionary<string, string>();

            BrasatiaException.BrasatiaException webexception = BaseObjectCommonHelper.GetWebExceptionObj();
            try
            {
                lstQuery.Add(insertquery, "CALL `usp_PurchageGSTR2A_GetPurchaseJan2020Data`()");

                returnDs = ExecuteDataSet(lstQuery, ref webexception);
            }
            catch (Exception ex)
            {
                TraceObj.WriteTraceMessage(BrasatiaError, msgExQueryError);
                TraceObj.EntryTraceLog(BrasatiaError, ex.ToString());
            }

            return returnDs;
        }

        /// <summary>
        /// Monthly check for one assessee and premise. The four ids are passed positionally to the
        /// procedure in the order assessee, premise, year, month.
        /// </summary>
        public DataSet CheckGSTR2ATransMonthly(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet returnDs = new DataSet();

            try
            {
                lstQuery = new Dictionary<string, string>();

                lstQuery.Add(insertquery,
                    string.Concat("CALL usp_purchageGstr2a_CheckGSTR2ATransMonthly(", AssesseeId,
                    ",", PremiseId, ",", Fyear, ",", MonthId, ");"));

                returnDs = ExecuteDataSet(lstQuery, ref webexception);
                TraceObj.WriteTraceMessage(BrasatiaError, msgQuerySuccess);
            }
            catch (Exception ex)
            {
                TraceObj.WriteTraceMessage(BrasatiaError, msgExQueryError);
                TraceObj.EntryTraceLog(BrasatiaError, ex.ToString());
            }

            return returnDs;
        }

        /// <summary>
        /// Overload used when no assessee or premise is chosen. Its argument list differs from the
        /// other overload's by type and count, not only by name.
        /// </summary>
        public DataSet CheckGSTR2ATransMonthly(int Fyear, int MonthId, int formType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet returnDs = new DataSet();

            try
            {
                lstQuery = new Dictionary<string, string>();

                // Only Fyear and formType are placed in the procedure call, separated by ", ".
                lstQuery.Add(insertquery,
                    string.Concat("CALL usp_purchageGstr2a_CheckGSTR2ATransMonthlyAll(", Fyear,
                    ", ", formType, ");"));

                returnDs = ExecuteDataSet(lstQuery, ref webexception);
                TraceObj.WriteTraceMessage(BrasatiaError, msgQuerySuccess);
            }
            catch (Exception ex)
            {
                TraceObj.WriteTraceMessage(BrasatiaError, msgExQueryError);
                TraceObj.EntryTraceLog(BrasatiaError, ex.ToString());
            }

            return returnDs;
        }

        /// <summary>
        /// Looks up premise records for an assessee through a party-master procedure. The id is
        /// joined into the CALL text with the + operator rather than string.Concat.
        /// </summary>
        public DataSet GetDALC_PremiseName(long AssesseeId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet returnDs = new DataSet();

            try
            {
                lstQuery = new Dictionary<string, string>();
                lstQuery.Add(insertquery,
                    "call usp_mPartyMaster_GetPremiseDALC(" + AssesseeId + ")");

                returnDs = ExecuteDataSet(lstQuery, ref webexception);
                TraceObj.WriteTraceMessage(BrasatiaError, msgQuerySuccess);
            }
            catch (Exception ex)
            {
                TraceObj.WriteTraceMessage(BrasatiaError, msgExQueryError);
                TraceObj.EntryTraceLog(BrasatiaError, ex.ToString());
            }

            return returnDs;
        }

        /// <summary>
        /// Builds twelve month arguments in financial-year order, April through March, then calls
        /// one of two annual GSTR-2A procedures. Module is passed through unchanged as MODULEID.
        /// </summary>
        public DataSet GetGSTR2ADataAnnualy2A(int Module, long AssesseeId, long PremiseId, int Fyear, int MonthFrom, int MonthTo, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet returnDs = new DataSet();
            // Slots iMonth1 to iMonth9 start at April to December and iMonth10 to iMonth12 at
            // January to March. In C# the leading zeros in 04, 08 and 09 are ordinary decimal
            // literals, not octal.
            int iMonth1 = 04;
            int iMonth2 = 05;
            int iMonth3 = 06;
            int iMonth4 = 07;
            int iMonth5 = 08;
            int iMonth6 = 09;
            int iMonth7 = 10;
            int iMonth8 = 11;
            int iMonth9 = 12;
            int iMonth10 = 01;
            int iMonth11 = 02;
            int iMonth12 = 03;
            int iModule = Module;
            // A start month of April to December means the range may cross the year end into
            // January to March. Any other start is handled by the else branch as a range that lies
            // wholly within January to March.
            if ((MonthFrom > 3) && (MonthFrom < 13))
            {
                // An end month below April means the range wraps: the first loop runs to December
                // and the later loop covers January up to MonthTo.
                if (MonthTo < 4)
                {
                    // Example: MonthFrom 10 and MonthTo 2. This loop writes 10, 11 and 12 into
                    // iMonth7, iMonth8 and iMonth9; the loop at 191 then writes 1 and 2 into
                    // iMonth10 and iMonth11.
                    for (int i = MonthFrom; i <= 12; i++)
                    {
                        switch (i)
                        {
                            case 4: iMonth1 = i; break;
                            case 5: iMonth2 = i; break;
                            case 6: iMonth3 = i; break;
                            case 7: iMonth4 = i; break;
                            case 8: iMonth5 = i; break;
                            case 9: iMonth6 = i; break;
                            case 10: iMonth7 = i; break;
                            case 11: iMonth8 = i; break;
                            case 12: iMonth9 = i; break;
                        }
                    }
                }
                else
                {
                    // Non-wrapping range such as 4 to 9. A MonthTo above 12 still stops writing at
                    // December, because the switch has no case past 12.
                    for (int i = MonthFrom; i <= MonthTo; i++)
                    {
                        switch (i)
                        {
                            case 4: iMonth1 = i; break;
                            case 5: iMonth2 = i; break;
                            case 6: iMonth3 = i; break;
                            case 7: iMonth4 = i; break;
                            case 8: iMonth5 = i; break;
                            case 9: iMonth6 = i; break;
                            case 10: iMonth7 = i; break;
                            case 11: iMonth8 = i; break;
                            case 12: iMonth9 = i; break;
                        }
                    }
                }
                // The second half of a wrapping range. Only months 1 to 3 can match here.
                if (MonthTo < 4)
                {
                    for (int i = 1; i <= MonthTo; i++)
                    {
                        switch (i)
                        {
                            case 1: iMonth10 = i; break;
                            case 2: iMonth11 = i; break;
                            case 3: iMonth12 = i; break;
                        }
                    }
                }
            }
            else
            {
                // Start month in January to March, or outside 1 to 12. Only the cases 1, 2 and 3
                // assign a slot, so values such as 0 or 13 leave every slot at its starting value.
                for (int i = MonthFrom; i <= MonthTo; i++)
                {
                    switch (i)
                    {
                        case 1: iMonth10 = i; break;
                        case 2: iMonth11 = i; break;
                        case 3: iMonth12 = i; break;
                    }
                }
            }
            try
            {
                // On a database type other than MySQL no query is run and the empty DataSet is
                // returned.
                if (AppDatabasetype == DatabaseType.MySQL)
                {
                    List<MySqlParameter> myparam = MySQLMapper.GetEmptyParameterList();
                    myparam.Add(MySQLMapper.GetmyParam("FYEARID", Fyear));
                    myparam.Add(MySQLMapper.GetmyParam("ASSESSEEID", AssesseeId));
                    myparam.Add(MySQLMapper.GetmyParam("PREMISEID", PremiseId));
                    // The category type comes from a static on ApplicationRegistration_DALC. Its
                    // integer value is sent, not the enum name.
                    myparam.Add(MySQLMapper.GetmyParam("CATEGORYMASTERTYPE", (int)ApplicationRegistration_DALC.GlobalPartyMasterType));
                    // The procedure's parameter order differs from the slot order: MONTHID1 to
                    // MONTHID3 receive the January to March slots, and MONTHID4 to MONTHID12
                    // receive April to December.
                    myparam.Add(MySQLMapper.GetmyParam("MONTHID1", iMonth10));
                    myparam.Add(MySQLMapper.GetmyParam("MONTHID2", iMonth11));
                    myparam.Add(MySQLMapper.GetmyParam("MONTHID3", iMonth12));
                    myparam.Add(MySQLMapper.GetmyParam("MONTHID4", iMonth1));
                    myparam.Add(MySQLMapper.GetmyParam("MONTHID5", iMonth2));
                    myparam.Add(MySQLMapper.GetmyParam("MONTHID6", iMonth3));
                    myparam.Add(MySQLMapper.GetmyParam("MONTHID7", iMonth4));
                    myparam.Add(MySQLMapper.GetmyParam("MONTHID8", iMonth5));
                    myparam.Add(MySQLMapper.GetmyParam("MONTHID9", iMonth6));
                    myparam.Add(MySQLMapper.GetmyParam("MONTHID10", iMonth7));
                    myparam.Add(MySQLMapper.GetmyParam("MONTHID11", iMonth8));
                    myparam.Add(MySQLMapper.GetmyParam("MONTHID12", iMonth9));
                    myparam.Add(MySQLMapper.GetmyParam("MODULEID", iModule));
                    // A PremiseId of 0 selects the "All" procedure. Both procedures receive the
                    // same named parameters in the same positions.
                    if (PremiseId == 0)
                    {
                        returnDs = ExecuteDataSet("CALL usp_purchageGstr2a_GetGSTR2ADataAnnualyAll(?FYEARID,?CATEGORYMASTERTYPE,?ASSESSEEID,?PREMISEID,?MONTHID1,?MONTHID2,?MONTHID3,?MONTHID4,?MONTHID5,?MONTHID6,?MONTHID7,?MONTHID8,?MONTHID9,?MONTHID10,?MONTHID11,?MONTHID12,?MODULEID)", myparam, ref webexception);
                    }
                    else
                    {
                        returnDs = ExecuteDataSet("CALL usp_purchageGstr2a_GetGSTR2ADataAnnualy(?FYEARID,?CATEGORYMASTERTYPE,?ASSESSEEID,?PREMISEID,?MONTHID1,?MONTHID2,?MONTHID3,?MONTHID4,?MONTHID5,?MONTHID6,?MONTHID7,?MONTHID8,?MONTHID9,?MONTHID10,?MONTHID11,?MONTHID12,?MODULEID)", myparam, ref webexception);
                    }
                }

            }
            catch (Exception ex)
            {
                TraceObj.WriteTraceMessage(BrasatiaError, msgExQueryError);
                TraceObj.EntryTraceLog(BrasatiaError, ex.ToString());
            }

            return returnDs;
        }

        /// <summary>
        /// Queues six procedure calls under the keys Query1 to Query6 and runs them together in a
        /// single ExecuteDataSet call.
        /// </summary>
        public DataSet GetGSTR2ADataAnnualyIMPG(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet returnDs = new DataSet();
            try
            {
                lstQuery = new Dictionary<string, string>();
                // Query1 and Query2 call the same procedure and differ only in the trailing
                // argument, 0 or 1. In these two calls PremiseId is wrapped in single quotes; in
                // Query3 to Query6 it is not.
                lstQuery.Add("Query1",
                        "CALL usp_PurchageGstr2a_GetGSTR2ADataAnnualyIMPG(" + AssesseeId + ",'" + PremiseId + "'," + Fyear + ",0)");

                lstQuery.Add("Query2",
                    "CALL usp_PurchageGstr2a_GetGSTR2ADataAnnualyIMPG(" + AssesseeId + ",'" + PremiseId + "'," + Fyear + ",1)");

                // Query3 to Query6 pass assessee, premise and year as bare numbers. Query5 and
                // Query6 are the same two calls that the SEZ variant below makes.
                lstQuery.Add("Query3",
                    "CALL usp_PurchageGstr2a_GetGSTR2ADataAnnualyIMP(" + AssesseeId + "," + PremiseId + "," + Fyear + ")");

                lstQuery.Add("Query4",
                    "CALL usp_PurchageGstr2a_GetGSTR2ADataAnnualyIMP_Capital(" + AssesseeId + "," + PremiseId + "," + Fyear + ")");

                lstQuery.Add("Query5",
                    "CALL usp_PurchageGstr2a_GetGSTR2ADataAnnualyITCReversalClaimed(" + AssesseeId + "," + PremiseId + "," + Fyear + ")");

                lstQuery.Add("Query6",
                    "CALL usp_PurchageGstr2a_GetGSTR2ADataAnnualyITCReversal(" + AssesseeId + "," + PremiseId + "," + Fyear + ")");
                returnDs = ExecuteDataSet(lstQuery, ref webexception);
            }
            catch (Exception ex)
            {
                TraceObj.WriteTraceMessage(BrasatiaError, msgExQueryError);
                TraceObj.EntryTraceLog(BrasatiaError, ex.ToString());
            }
            return returnDs;
        }

        /// <summary>
        /// Same six-query structure as GetGSTR2ADataAnnualyIMPG. The two IMPG calls take trailing
        /// arguments 2 and 3 instead of 0 and 1, and Query3 and Query4 call the SEZ procedures.
        /// </summary>
        public DataSet GetGSTR2ADataAnnualyIMPGSEZ(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet returnDs = new DataSet();
            try
            {
                lstQuery = new Dictionary<string, string>();
                lstQuery.Add("Query1",
                        "CALL usp_PurchageGstr2a_GetGSTR2ADataAnnualyIMPG(" + AssesseeId + ",'" + PremiseId + "'," + Fyear + ",2)");

                lstQuery.Add("Query2",
                    "CALL usp_PurchageGstr2a_GetGSTR2ADataAnnualyIMPG(" + AssesseeId + ",'" + PremiseId + "'," + Fyear + ",3)");

                // The procedure names here differ from the ones in the IMPG method only by their
                // "sez" and "sezC" suffixes.
                lstQuery.Add("Query3",
                    "CALL usp_PurchageGstr2a_GetGSTR2ADataAnnualyIMPGsez(" + AssesseeId + "," + PremiseId + "," + Fyear + ")");

                lstQuery.Add("Query4",
                    "CALL usp_PurchageGstr2a_GetGSTR2ADataAnnualyIMPGsezC(" + AssesseeId + "," + PremiseId + "," + Fyear + ")");

                lstQuery.Add("Query5",
                    "CALL usp_PurchageGstr2a_GetGSTR2ADataAnnualyITCReversalClaimed(" + AssesseeId + "," + PremiseId + "," + Fyear + ")");

                lstQuery.Add("Query6",
                    "CALL usp_PurchageGstr2a_GetGSTR2ADataAnnualyITCReversal(" + AssesseeId + "," + PremiseId + "," + Fyear + ")");
                returnDs = ExecuteDataSet(lstQuery, ref webexception);
            }
            catch (Exception ex)
            {
                TraceObj.WriteTraceMessage(BrasatiaError, msgExQueryError);
                TraceObj.EntryTraceLog(BrasatiaError, ex.ToString());
            }
            return returnDs;
        }

        /// <summary>
        /// Fetches GSTR-3B validation data for a single month. Only year, category type, assessee,
        /// premise and month are sent to the procedure.
        /// </summary>
        public DataSet GetGSTR3BValidationData(long AssesseeId, long PremiseId, int Fyear, int MonthId, string StateCode, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet returnDs = new DataSet();
            try
            {
                if (AppDatabasetype == DatabaseType.MySQL)
                {
                    //Current version is applicable for MySQL
                    List<MySqlParameter> myparam = MySQLMapper.GetEmptyParameterList();
                    myparam.Add(MySQLMapper.GetmyParam("FYEARID", Fyear));
                    myparam.Add(MySQLMapper.GetmyParam("CATEGORYMASTERTYPE", (int)ApplicationRegistration_DALC.GlobalPartyMasterType));
                    myparam.Add(MySQLMapper.GetmyParam("ASSESSEEID", AssesseeId));
                    myparam.Add(MySQLMapper.GetmyParam("PREMISEID", PremiseId));
                    myparam.Add(MySQLMapper.GetmyParam("MONTHID", MonthId));

                    // The ?NAME placeholders are bound by name from myparam, so the order of the
                    // Add calls does not have to match the CALL text.
                    returnDs = ExecuteDataSet("CALL usp_purchageGstr2a_GetGSTR3ValidationData(?FYEARID,?CATEGORYMASTERTYPE,?ASSESSEEID,?PREMISEID,?MONTHID)", myparam, ref webexception);



                }

            }
            catch (Exception ex)
            {
                TraceObj.WriteTraceMessage(BrasatiaError, msgExQueryError);
                TraceObj.EntryTraceLog(BrasatiaError, ex.ToString());
            }

            return returnDs;
        }

        /// <summary>
        /// Quarterly form of the GSTR-3B validation. MonthId is a comma-separated string, and its
        /// first three entries are the quarter's months.
        /// </summary>
        public DataSet GetGSTR3BValidationDataQuarterly(long AssesseeId, long PremiseId, int Fyear, string MonthId, string StateCode, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet returnDs = new DataSet();
            try
            {
                if (AppDatabasetype == DatabaseType.MySQL)
                {
                    //Current version is applicable for MySQL
                    string[] nMonthId = MonthId.Split(',');
                    List<MySqlParameter> myparam = MySQLMapper.GetEmptyParameterList();
                    myparam.Add(MySQLMapper.GetmyParam("FYEARID", Fyear));
                    myparam.Add(MySQLMapper.GetmyParam("CATEGORYMASTERTYPE", (int)ApplicationRegistration_DALC.GlobalPartyMasterType));
                    myparam.Add(MySQLMapper.GetmyParam("ASSESSEEID", AssesseeId));
                    myparam.Add(MySQLMapper.GetmyParam("PREMISEID", PremiseId));
                    myparam.Add(MySQLMapper.GetmyParam("MONTHID1", nMonthId[0]));
                    myparam.Add(MySQLMapper.GetmyParam("MONTHID2", nMonthId[1]));
                    myparam.Add(MySQLMapper.GetmyParam("MONTHID3", nMonthId[2]));
                    // Unlike the monthly method, this one sends StateCode to the procedure.
                    myparam.Add(MySQLMapper.GetmyParam("STATECODE", StateCode));
                    returnDs = ExecuteDataSet("CALL usp_purchageGstr2a_GetGSTR3ValidationDataQuarterly(?FYEARID,?CATEGORYMASTERTYPE,?ASSESSEEID,?PREMISEID,?MONTHID1,?MONTHID2,?MONTHID3,?STATECODE)", myparam, ref webexception);

                }

            }
            catch (Exception ex)
            {
                TraceObj.WriteTraceMessage(BrasatiaError, msgExQueryError);
                TraceObj.EntryTraceLog(BrasatiaError, ex.ToString());
            }

            return returnDs;
        }

        /// <summary>
        /// Lists GSTR-2A amounts per vendor, GSTIN and month for one assessee, premise and year,
        /// with the vendor's party name taken from the party master.
        /// </summary>
        public DataSet GetVendorStatusData(long AssesseeID, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet returnDs = new DataSet();
            lstQuery = new Dictionary<string, string>();

            try
            {
                // Table names come from GSTTableConstants, and the joins use the innerjoin
                // fragment. ValidVendor is "N" when exactly one joined row carries the group's
                // party id and "Y" otherwise.
                lstQuery.Add(insertquery,
                    string.Concat(selectclause, " TM.PARTYNAME AS VendorName, GM.GSTNO, MONTHNAME(GM.MONTHID) as \"Month\","
                    ," SUM(GM.TAXABLEVALUE) as TaxableValue, GM.GSTNO AS GSTINNo, (CASE WHEN COUNT(GM.PARTYID)=1 THEN \"N\" ELSE \"Y\" END) AS ValidVendor  "
                    , fromclause, GSTTableConstants.TransGSTR2ATable, " GM",
                    innerjoin, GSTTableConstants.PartyMasterTable, " TM ", "on GM.PARTYID = TM.PARTYID",
                    innerjoin, GSTTableConstants.Trans_Purchage_GSTR2AMasterTable, " PM ", "on PM.FYEARID = GM.FYEARID",
                    whereclause, "GM.PREMISEID=", PremiseId,
                    andclause, " GM.ASSESSEEID=", AssesseeID,
                    andclause, " GM.FYEARID=", Fyear,
                    @"  GROUP BY VendorName,GSTINNo,""Month""
                        ORDER BY ""Month"",VendorName, GSTINNo,TaxableValue;"
                    ));

                // Runs the text as one query keyed by insertquery. As in the other methods, a
                // thrown exception leaves returnDs empty.
                returnDs = ExecuteDataSet(lstQuery, ref webexception);
                TraceObj.WriteTraceMessage(BrasatiaError, msgQuerySuccess);
            }
            catch (Exception ex)
            {
                TraceObj.WriteTraceMessage(BrasatiaError, msgExQueryError);
                TraceObj.EntryTraceLog(BrasatiaError, ex.ToString());
            }

            return returnDs;
        }


    }
}
