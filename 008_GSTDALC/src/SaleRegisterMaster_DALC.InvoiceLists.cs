/*
 * Reads sale-register rows from the saleregistermaster table for one assessee, premise and
 * financial year, and deletes a single invoice by id. Most methods replace the shared LstQuery
 * dictionary, add SQL text under CommonData keys and hand it to SelectRecordscommon, returning the
 * DataSet it gives back. GetInvoicelistConsNew instead passes MySQL parameters to a stored
 * procedure named by the caller. DeleteSaleByInvoiceId sends a call statement to ExecuteQuery. The
 * list and by-id queries change shape with two statics on ApplicationRegistration_DALC:
 * ApplicationDatatype (VAT or CST) and GlobalPartyMasterType. Each method catches its own
 * exceptions, logs them and returns whatever result it holds instead of rethrowing.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using BrasatiaException;
using MySql.Data.MySqlClient;
using GSTUtility;


namespace GSTDALC
{
    public partial class SaleRegisterMaster_DALC : BaseDALC
    {
        #region Methods

        /// <summary>
        /// Builds one or more SQL statements into the shared LstQuery dictionary, keyed by CommonData
        /// names, and runs them together through SelectRecordscommon. The key decides which result
        /// a caller reads, so a renamed key means the caller finds no table.
        /// </summary>
        public DataSet GetInvoicelistCons(double AsseseeId, double Premiseid, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception, int _IsParty = 0)
        {

            // Starting with an empty DataSet means the catch path returns an empty set rather than
            // null.
            DataSet dataset = new DataSet();
            // LstQuery is a field shared by every method in the class, so each call replaces it before
            // adding. Dictionary.Add throws on a repeated key, and a fresh dictionary is what
            // keeps each key to one Add per call.
            LstQuery = new Dictionary<string, string>();
            try
            {
                // sqlstring stays empty when ApplicationDatatype is neither VAT nor CST, or when
                // the party type matches no case. The empty string is still added under
                // MasterStoreproc further down. sqlstring2 is filled only when _IsParty is 1.
                string sqlstring = "";
                string sqlstring2 = "";
                if (ApplicationRegistration_DALC.ApplicationDatatype == DataTypeValue.VAT)
                {
                    switch (ApplicationRegistration_DALC.GlobalPartyMasterType)
                    {
                        case PartyMasterType.BuyerMaster:
                            // The party name comes from a correlated subquery on buyermaster,
                            // matched row by row through partyMasterid. The tax and net columns
                            // are returned as constant 0 rather than computed in this query.
                            sqlstring = string.Concat(" select saleRegisterMasterID as InvoiceID,invoiceId,invoiceNo,(select partyName from buyermaster where buyerMasterId=saleregistermaster.partyMasterid)as PartyName ,DATE_FORMAT(invoiceDate,'%d/%m/%Y') as InvoiceDate ,invoiceTypeId,localimportexport,invoiceValue,ExportDuty,exportpathycode,0 As TotalTax,0 As TotalCurTax,0 AS NetValue,saleFormId,assesseeId,premiseId,fYear,MonthId from saleregistermaster ");
                            // The numeric arguments are joined straight into the SQL text. A
                            // whole-number double such as 12.0 prints as "12".
                            sqlstring = String.Concat(sqlstring, " WHERE assesseeId = ", AsseseeId, " and premiseId=", Premiseid, " and fYear = ", Fyear, " and status=1 ");
                            // A Monthid of 0 or less leaves out the month filter, so the whole
                            // financial year is listed. For example, Monthid 4 appends " and
                            // monthId = 4", while Monthid 0 appends nothing.
                            if (Monthid > 0)
                            {
                                sqlstring = String.Concat(sqlstring, " and monthId = ", Monthid);
                            }
                            // For VAT with BuyerMaster, only invoice types 2, 3, 10 and 12 are
                            // listed. The PartyMaster branch below adds type 1.
                            sqlstring = String.Concat(sqlstring, " and invoiceTypeId in (2,3,10,12) ");

                            // The count and sum text always filters on monthId, without the
                            // Monthid > 0 check. With Monthid 0 it therefore matches only rows
                            // stored with monthId 0. It also has no status or invoice-type filter.
                            if (_IsParty == 1)
                            {
                                sqlstring2 = " select count(saleRegisterMasterID) AS TOTAL , SUM(NetValue) AS TAXAMT ";
                                sqlstring2 = String.Concat(sqlstring2, " FROM saleregistermaster WHERE assesseeId = ", AsseseeId, " and premiseId=", Premiseid, " and fYear = ", Fyear, " and monthId = ", Monthid, " and monthId = ", Monthid, " )as TotalMonthWise ");
                            }
                            break;

                        case PartyMasterType.PartyMaster:
                            // This name subquery also requires partyTypeId 'R', so an invoice
                            // whose buyer has another type gets a null PartyName. The tax-head
                            // columns are string '0' placeholders.
                            sqlstring = String.Concat(" select saleRegisterMasterID as InvoiceID,invoiceId,invoiceNo,(select partyName from buyermaster where partyTypeId='R' and buyermaster.buyerMasterId= saleregistermaster.partyMasterid) as PartyName ,DATE_FORMAT(invoiceDate,'%d/%m/%Y') as InvoiceDate ,invoiceTypeId,localimportexport,invoiceValue,'0' AS ExciseDuty,'0' AS Cess,'0' AS HigherCess,'0' AS VAT,'0' AS CST,'0'AS Surcharge,'0' AS Tot_Amt ,saleFormId,assesseeId,premiseId,fYear,MonthId from saleregistermaster ");
                            sqlstring = String.Concat(sqlstring, " WHERE assesseeId = ", AsseseeId, " and premiseId=", Premiseid, " and fYear = ", Fyear, " and status=1 ");
                            if (Monthid > 0)
                            {
                                sqlstring = String.Concat(sqlstring, " and monthId = ", Monthid);
                            }
                            sqlstring = String.Concat(sqlstring, " and invoiceTypeId in (1,2,3,10,12) ");

                            if (_IsParty == 1)
                            {
                                sqlstring2 = " SELECT count(saleRegisterMasterID) AS TOTAL,SUM(NetValue) AS TAXAMT ";
                                sqlstring2 = String.Concat(sqlstring2, " FROM saleregistermaster WHERE assesseeId = ", AsseseeId, " and premiseId=", Premiseid, " and fYear = ", Fyear, " and monthId = ", Monthid, " and monthId = ", Monthid, ") as TotalMonthWise");
                            }
                            break;

                    }
                }
                else if (ApplicationRegistration_DALC.ApplicationDatatype == DataTypeValue.CST)
                {
                    switch (ApplicationRegistration_DALC.GlobalPartyMasterType)
                    {
                        case PartyMasterType.BuyerMaster:
                            // The CST buyer query has the same filters as the VAT buyer query. It
                            // has no TotalCurTax column and puts premiseId before assesseeId, so
                            // callers reading by column position see a different layout.
                            sqlstring = String.Concat(" select saleRegisterMasterID as InvoiceID,invoiceId,invoiceNo,(select partyname from buyermaster where buyermasterid=saleregistermaster.partymasterid) as PartyName ,DATE_FORMAT(invoiceDate,'%d/%m/%Y') as InvoiceDate ,invoiceTypeId,localimportexport,invoiceValue,exportduty,exportpathycode,0 AS TotalTax,0 AS NetValue,saleFormId ");
                            sqlstring = String.Concat(sqlstring, " ,premiseId,assesseeId,fYear,MonthId from saleregistermaster");
                            sqlstring = String.Concat(sqlstring, " WHERE assesseeId = ", AsseseeId, " and premiseId=", Premiseid, " and fYear = ", Fyear, " and status=1 ");
                            if (Monthid > 0)
                            {
                                sqlstring = String.Concat(sqlstring, " and monthId = ", Monthid);
                            }
                            sqlstring = String.Concat(sqlstring, " and invoiceTypeId in (2,3,10,12) ");

                            if (_IsParty == 1)
                            {
                                sqlstring2 = " select count(saleRegisterMasterID) AS TOTAL , SUM(NetValue) AS TAXAMT ";
                                sqlstring2 = String.Concat(sqlstring2, " from saleregistermaster WHERE assesseeId = ", AsseseeId, " and premiseId=", Premiseid, " and fYear = ", Fyear, " and monthId = ", Monthid, " and monthId = ", Monthid, " )as TotalMonthWise ");
                            }
                            break;

                        case PartyMasterType.PartyMaster:
                            sqlstring = String.Concat(" select saleRegisterMasterID as InvoiceID,invoiceId,invoiceNo,(select partyname from buyermaster where buyermasterid=saleregistermaster.partyMasterid)as PartyName ,DATE_FORMAT(invoiceDate,'%d/%m/%Y') as InvoiceDate ,invoiceTypeId,localimportexport,invoiceValue,'0' AS CST,'0' AS Surcharge,'0' AS Tot_Amt ,saleFormId ");
                            sqlstring = String.Concat(sqlstring, " ,premiseId,assesseeId,fYear,MonthId from saleregistermaster ");
                            sqlstring = String.Concat(sqlstring, " WHERE assesseeId = ", AsseseeId, " and premiseId=", Premiseid, " and fYear = ", Fyear , " and status=1 ");
                            if (Monthid > 0)
                            {
                                sqlstring = String.Concat(sqlstring, " and monthId = ", Monthid);
                            }
                            // For CST with PartyMaster, only invoice type 3 is listed.
                            sqlstring = String.Concat(sqlstring, " and invoiceTypeId in (3) ");

                            if (_IsParty == 1)
                            {
                                sqlstring2 = " SELECT count(saleRegisterMasterID) AS TOTAL,SUM(NetValue) AS TAXAMT ";
                                sqlstring2 = String.Concat(sqlstring2, " from saleregistermaster WHERE assesseeId = ", AsseseeId, " and premiseId=", Premiseid, " and fYear = ", Fyear, " and monthId = ", Monthid, " and monthId = ", Monthid, ") as TotalMonthWise");
                            }
                            break;
                    }
                }

                // The master query is added on every path, even when no branch above set
                // sqlstring.
                LstQuery.Add(CommonData.MasterStoreproc, sqlstring);

                // The totals entry exists only when _IsParty is 1. Callers must not look for it in
                // the other case.
                if (_IsParty == 1)
                {
                    LstQuery.Add(CommonData.TotalParamStr, sqlstring2);
                }

                // The id list has no status or invoice-type filter, so it covers rows the master
                // list leaves out. Here only Monthid == 0 drops the month filter. For example,
                // Monthid -1 adds " and monthId=-1", whereas the master list treats -1 like 0.
                LstQuery.Add(CommonData.StoredProc_I_AC_PR_FY_MMIDparam, String.Concat(new object[] { " select saleRegisterMasterID from saleregistermaster where assesseeId = ", AsseseeId, " and premiseId=", Premiseid, " and fYear=", Fyear, Monthid == 0 ? "" : String.Concat(" and monthId=", Monthid), " " }));

                // This sums invoiceValue over the same unfiltered rows. SUM gives one row, with a
                // null value when nothing matches.
                LstQuery.Add(CommonData.DetailStoreproc, String.Concat(new object[] { " select sum(invoiceValue) as invoiceValue from saleregistermaster where assesseeId = ", AsseseeId, " and premiseId=", Premiseid, " and fYear = ", Fyear, Monthid == 0 ? "" : String.Concat(" and monthId=", Monthid), " " }));

                // All the keyed queries go out in a single SelectRecordscommon call.
                dataset = SelectRecordscommon(LstQuery, ref webexception);


                // METHODEND is written only when every step in the try block finished.
                WriteMessage(BrasatiaError, "METHODEND");
            }
            catch (Exception exp)
            {
                // The exception is swallowed. The caller gets the DataSet as it stood, and this
                // method does not set webexception.
                WriteMessage(BrasatiaError, "METHODEXCP");
                ExceptionFileLog.CreateExceptionLog(BrasatiaError, ConstantsFunctions.GetExceptionDetails(exp));
            }
            return dataset;
        }

        /// <summary>
        /// Returns either the full saleregistermaster row for one primary key or, when Type is
        /// "ED2NDGOODS", the second-goods fields from cenvat_secondgoods_president for that
        /// invoice.
        /// </summary>
        public DataSet GetModifiedInvoiceById(long InvoiceID, string Type, ref BrasatiaException.BrasatiaException webexception)
        {

            DataSet dataset = new DataSet();
            LstQuery = new Dictionary<string, string>();
            try
            {
                string sqlstring = "";
                // Type is upper-cased first, so "ed2ndgoods" also matches. A null Type throws
                // inside the try block, and the method returns an empty DataSet.
                if (String.CompareOrdinal(Type.ToUpper(), "ED2NDGOODS") == 0)
                {
                    // This branch stores its query under DetailStoreproc, not MasterStoreproc, so
                    // callers must read a different key for this Type.
                    LstQuery.Add(CommonData.DetailStoreproc, "Select ED2NDGOODS, ED2NDGOODSAMT from cenvat_secondgoods_president where InvoiceId=" + InvoiceID + "");
                }
                else
                {
                    // All four VAT and CST branches build the same select * by
                    // saleregistermasterId. sqlstring stays empty only when neither the datatype
                    // nor the party type matches.
                    if (ApplicationRegistration_DALC.ApplicationDatatype == DataTypeValue.VAT)
                    {
                        switch (ApplicationRegistration_DALC.GlobalPartyMasterType)
                        {
                            case PartyMasterType.BuyerMaster:
                                sqlstring = "select * from saleregistermaster where saleregistermasterId = " + InvoiceID + "";
                                break;

                            case PartyMasterType.PartyMaster:
                                sqlstring = "select * from saleregistermaster where saleregistermasterId = " + InvoiceID + " ";
                                break;
                        }
                    }
                    else if (ApplicationRegistration_DALC.ApplicationDatatype == DataTypeValue.CST)
                    {
                        switch (ApplicationRegistration_DALC.GlobalPartyMasterType)
                        {
                            case PartyMasterType.BuyerMaster:
                                sqlstring = "select * from saleregistermaster where saleregistermasterId = " + InvoiceID + "";
                                break;

                            case PartyMasterType.PartyMaster:
                                sqlstring = "select * from saleregistermaster where saleregistermasterId = " + InvoiceID + "";
                                break;
                        }
                    }
                    LstQuery.Add(CommonData.MasterStoreproc, sqlstring);
                }

                dataset = SelectRecordscommon(LstQuery, ref webexception);


                WriteMessage(BrasatiaError, "METHODEND");
            }
            catch (Exception exp)
            {
                WriteMessage(BrasatiaError, "METHODEXCP");
                ExceptionFileLog.CreateExceptionLog(BrasatiaError, ConstantsFunctions.GetExceptionDetails(exp));
            }
            return dataset;
        }

        /// <summary>
        /// Runs the stored procedure named in Procname with assessee, premise, year, month, action
        /// and party-master parameters. It only does this when AppDatabasetype is MySql; otherwise
        /// it returns an empty DataSet.
        /// </summary>
        public DataSet GetInvoicelistConsNew(double AsseseeId, double Premiseid, int Fyear, int Monthid, string Procname, int Action, ref BrasatiaException.BrasatiaException webexception)
        {

            DataSet dataset = new DataSet();
            LstQuery = new Dictionary<string, string>();
            try
            {

                if (AppDatabasetype == DatabaseTypes.MySql)
                {
                    List<MySqlParameter> parameters = new List<MySqlParameter>();
                    parameters.Add(new MySqlParameter("assessee_id", AsseseeId));
                    parameters.Add(new MySqlParameter("premises_id", Premiseid));
                    parameters.Add(new MySqlParameter("f_year", Fyear));
                    parameters.Add(new MySqlParameter("month_id", Monthid));
                    parameters.Add(new MySqlParameter("action", Action));
                    // BuyerMaster sends partymaster 1, and every other party type sends 2.
                    if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.BuyerMaster)
                        parameters.Add(new MySqlParameter("partymaster", 1));
                    else
                        parameters.Add(new MySqlParameter("partymaster", 2));
                    dataset = ExecuteStoredProcedure(Procname, parameters, ref webexception);
                }

                // When the converted table holds at least one record, column 0 is passed on under
                // the MasterStoreproc name. For Action 0, columns 1 and 2 are also passed on under
                // the names invoiceId and assesseeId. The procedure's column order must therefore
                // match these positions.
                if ((dataset != null))
                {
                    if (ConstantsFunctions.TotalNoOfRecords(ConstantsFunctions.ConvertDataSetToDataTable(dataset)) > 0)
                    {
                        ConstantsFunctions.CreateAnyNewSingleColumn(ConstantsFunctions.GetSpecifieColumn(ConstantsFunctions.ConvertDataSetToDataTable(dataset), 0), CommonData.MasterStoreproc);
                        if (Action == 0)
                        {
                        ConstantsFunctions.CreateAnyNewSingleColumn(ConstantsFunctions.GetSpecifieColumn(ConstantsFunctions.ConvertDataSetToDataTable(dataset), 1), "invoiceId");
                        ConstantsFunctions.CreateAnyNewSingleColumn(ConstantsFunctions.GetSpecifieColumn(ConstantsFunctions.ConvertDataSetToDataTable(dataset), 2), "assesseeId");
                    }
                    }
                }
            }
            catch (Exception exp)
            {
                // There is no METHODEND log in this method, only the exception log.
                WriteMessage(BrasatiaError, "METHODEXCP");
                ExceptionFileLog.CreateExceptionLog(BrasatiaError, ConstantsFunctions.GetExceptionDetails(exp));
            }
            return dataset;
        }

        /// <summary>
        /// Deletes one sale invoice by calling USP_SaleInvoiceDelete with the id and returns what
        /// ExecuteQuery reports.
        /// </summary>
        public bool DeleteSaleByInvoiceId(long InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            bool returnValue = false;
            string deleterequest = "";

            try
            {
                deleterequest = "call USP_SaleInvoiceDelete(" + InvoiceId + ")";
                returnValue = ExecuteQuery(deleterequest, ref webexception);
                WriteMessage(BrasatiaError, "METHODEND");
            }
            catch (Exception exp)
            {
                // A thrown exception always yields false, whatever ExecuteQuery had set.
                returnValue = false;
                WriteMessage(BrasatiaError, "METHODEXCP");
                ExceptionFileLog.CreateExceptionLog(BrasatiaError, ConstantsFunctions.GetExceptionDetails(exp));
            }
            return returnValue;
        }



        /// <summary>
        /// Lists invoice numbers and dd/mm/yyyy dates for one month in saleregistermaster id order.
        /// Monthid is used as given, so 0 matches only rows stored with monthid 0.
        /// </summary>
        public DataSet GetInvoicelistForCompare(double AsseseeId, double Premiseid, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dataset = new DataSet();
            LstQuery = new Dictionary<string, string>();
            try
            {
                LstQuery.Add(CommonData.MasterStoreproc, "Select invoiceNo, DATE_FORMAT(invoiceDate,'%d/%m/%Y') as invoiceDate from saleregistermaster WHERE assesseeId = " + AsseseeId + " and premiseId = " + Premiseid + " and fYear = " + Fyear + " and monthid = " + Monthid + " order by saleregistermasterID");
                // The same query text is also stored under the WhereClauseReplace key, so the
                // result has an entry under both names.
                LstQuery.Add(CommonData.WhereClauseReplace, "Select invoiceNo, DATE_FORMAT(invoiceDate,'%d/%m/%Y') as invoiceDate from saleregistermaster WHERE assesseeId = " + AsseseeId + " and premiseId = " + Premiseid + " and fYear = " + Fyear + " and monthid = " + Monthid + " order by saleregistermasterID ");


                dataset = SelectRecordscommon(LstQuery, ref webexception);
                WriteMessage(BrasatiaError, "METHODEND");
            }
            catch (Exception exp)
            {
                WriteMessage(BrasatiaError, "METHODEXCP");
                ExceptionFileLog.CreateExceptionLog(BrasatiaError, ConstantsFunctions.GetExceptionDetails(exp));
            }
            return dataset;
        }

        /// <summary>
        /// Returns one row per monthid with that month's summed invoicevalue for the year. Months
        /// with no rows do not appear, and no status filter is applied.
        /// </summary>
        public DataSet GetInvoicelistYearly(double AsseseeId, double Premiseid, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {

            DataSet dataset = new DataSet();
            LstQuery = new Dictionary<string, string>();
            try
            {
                LstQuery.Add(CommonData.MasterStoreproc, "Select monthid,sum(invoicevalue) as TotalValue from saleregistermaster where assesseeId = " + AsseseeId + " and premiseId = " + Premiseid + " and fYear = " + Fyear + " group by monthid");
                dataset = SelectRecordscommon(LstQuery, ref webexception);
                WriteMessage(BrasatiaError, "METHODEND");
            }
            catch (Exception exp)
            {
                WriteMessage(BrasatiaError, "METHODEXCP");
                ExceptionFileLog.CreateExceptionLog(BrasatiaError, ConstantsFunctions.GetExceptionDetails(exp));
            }
            return dataset;
        }

        /// <summary>
        /// Lists each invoice id, number, date and value for one month, with no status or
        /// invoice-type filter.
        /// </summary>
        public DataSet GetInvoicelistmonthly(double AsseseeId, double Premiseid, int Fyear, int monthid, ref BrasatiaException.BrasatiaException webexception)
        {

            DataSet dataset = new DataSet();
            LstQuery = new Dictionary<string, string>();
            try
            {
                LstQuery.Add(CommonData.MasterStoreproc, "Select invoiceId,invoiceno,DATE_FORMAT(invoiceDate,'%d/%m/%Y') as invoiceDate,invoicevalue from saleregistermaster where assesseeId = " + AsseseeId + " and premiseId = " + Premiseid + " and fYear = " + Fyear + " and monthid = " + monthid + " ");
                dataset = SelectRecordscommon(LstQuery, ref webexception);
                WriteMessage(BrasatiaError, "METHODEND");
            }
            catch (Exception exp)
            {
                WriteMessage(BrasatiaError, "METHODEXCP");
                ExceptionFileLog.CreateExceptionLog(BrasatiaError, ConstantsFunctions.GetExceptionDetails(exp));
            }
            return dataset;
        }

        /// <summary>
        /// Finds the latest month, up to and including MonthId, that has any sale rows. For
        /// example, with rows in months 1, 2 and 5 and MonthId 4, the result is 2. With no rows,
        /// MAX gives a single row whose monthid is null.
        /// </summary>
        public DataSet GetCurrentMonthData(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {

            DataSet dataset = new DataSet();
            LstQuery = new Dictionary<string, string>();
            try
            {
                LstQuery.Add(CommonData.MasterStoreproc, "select max(monthid) as monthid from saleregistermaster where assesseeid = " + AssesseeId + " and premiseid = " + PremiseId + " and fyear = " + Fyear + " and monthid <= " + MonthId);
                // The same query is kept under WhereClauseReplace as well as MasterStoreproc.
                LstQuery.Add(CommonData.WhereClauseReplace, "select max(monthid) as monthid from saleregistermaster where assesseeid = " + AssesseeId + " and premiseid =" + PremiseId + " and fyear = " + Fyear + " and monthid <= " + MonthId);
                dataset = SelectRecordscommon(LstQuery, ref webexception);
                WriteMessage(BrasatiaError, "METHODEND");
            }
            catch (Exception exp)
            {
                WriteMessage(BrasatiaError, "METHODEXCP");
                ExceptionFileLog.CreateExceptionLog(BrasatiaError, ConstantsFunctions.GetExceptionDetails(exp));
            }
            return dataset;
        }

        #endregion
    }
}
