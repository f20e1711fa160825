/*
 * Runs staging cleanup, deletion and GSTR7 insert statements, reads audit-log and branch data, and
 * starts or stops the GSTPortalAutomationService Windows service. The write methods build
 * plain-text SQL and run it through TryInsertErrorRecord, which opens the shared logger connection
 * and begins a transaction when the connection is closed. They then commit or roll back that
 * transaction depending on whether webex.errorMsg equals SUCCESSMSG. Finally they close the
 * connection and null logger, so the next write starts a new connection and transaction. Most
 * string values reach the SQL through EscapeLiteral, and numbers are placed in it unquoted.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using WebtelException;
using MySql.Data.MySqlClient;
using Oracle.ManagedDataAccess.Client;
using System.ServiceProcess;
using GSTEntity;
using GSTUtil;

namespace GSTDALC
{
   public partial class GST_StagingErrorList_DALC:BaseDALC
   {
       /// <summary>
       /// Clears SALE staging data for one party by calling the provider's GSTR1_SALE_CLR
       /// procedure, then commits or rolls back and closes the shared connection.
       /// </summary>
       public bool DALC_updatestagingdataonbehalfofpartymaster(string FormType, ref WebtelException.WebtelException webex, string PartyCode)
       {
           bool functionReturnValue = false;
           string queryStatement = "";
           try
           {
               // A party code that isValidString rejects becomes an empty string. An accepted one
               // is passed through toSqlString and placed in the statement without further quoting
               // here.
               PartyCode = GSTApplicatationClass.isValidString(PartyCode) ? GSTUtilityClass.toSqlString(PartyCode, "", "") : "";
               // Only the SALE form type builds a statement, and each provider gets its own check
               // below. For any other form type, queryStatement stays empty and is still handed to
               // TryInsertErrorRecord.
               if (FormType.ToUpper().Equals("SALE"))
               {
                   if (providerName.ToUpper().Equals("MYSQL"))
                   {
                       // The party code fills seven positions, with NULL in the six between them,
                       // so the call carries thirteen arguments.
                       queryStatement = $"CALL GSTR1_SALE_CLR {PartyCode},NULL,{PartyCode},NULL,{PartyCode},NULL,{PartyCode},NULL,{PartyCode},NULL,{PartyCode},NULL,{PartyCode};";
                   }
               }

               if (FormType.ToUpper().Equals("SALE"))
               {
                   if (providerName.ToUpper().Equals("MSSQL"))
                   {
                       queryStatement = "EXEC GSTR1_SALE_CLR " + PartyCode + ",NULL," + PartyCode + ",NULL," + PartyCode + ",NULL," + PartyCode + ",NULL," + PartyCode + ",NULL," + PartyCode + ",NULL," + PartyCode + "";
                   }
               }

               if (FormType.ToUpper().Equals("SALE"))
               {
                   if (providerName.ToUpper().Equals("ORACLE"))
                   {
                       // Oracle needs the call inside an anonymous BEGIN … END block, naming the
                       // procedure through its GSTR1_PKG package.
                       queryStatement = "BEGIN GSTR1_PKG.GSTR1_SALE_CLR (" + PartyCode + ",NULL," + PartyCode + ",NULL," + PartyCode + ",NULL," + PartyCode + ",NULL," + PartyCode + ",NULL," + PartyCode + ",NULL," + PartyCode + "); END;";
                   }
               }

               // The statement joins whatever transaction is already open on logger, or starts one
               // if the connection was closed.
               if (TryInsertErrorRecord(queryStatement, ref webex))
               {
                   functionReturnValue = true;
               }
               else
               {
                   functionReturnValue = false;
                   webex.errorMsg = PARAMETERERRMSG;
               }
           }
           catch (Exception ex)
           {
               functionReturnValue = false;
               webex.errorMsg = PARAMETERERRMSG;
               ExceptionLogClass.LogEntry(webex, ex.ToString());
           }
           finally
           {
               // Commit or rollback is chosen from webex.errorMsg, not from functionReturnValue. A
               // true result with any other message still rolls back.
               if (string.Equals(webex.errorMsg, SUCCESSMSG))
               {
                   if (providerName.ToUpper().Equals("MYSQL"))
                   {
                       mySqlTransaction.Commit();
                   }
                   else if (providerName.ToUpper().Equals("MSSQL"))
                   {
                       sqlTransaction.Commit();
                   }
                   else if (providerName.ToUpper().Equals("ORACLE"))
                   {
                       oracleTransaction.Commit();
                   }
               }
               else
               {
                   // Every path that does not commit is reported as false, even if the statement
                   // itself executed.
                   webex.ErrorMessageCaption = CAPTIONERRMSG1;
                   functionReturnValue = false;
                   if (providerName.ToUpper().Equals("MYSQL"))
                   {
                       mySqlTransaction.Rollback();
                   }
                   else if (providerName.ToUpper().Equals("MSSQL"))
                   {
                       sqlTransaction.Rollback();
                   }
                   else if (providerName.ToUpper().Equals("ORACLE"))
                   {
                       oracleTransaction.Rollback();
                   }
               }

               ((dynamic)logger).Close();
               // Nulling logger makes the next TryInsertErrorRecord call create a new connection
               // and begin a new transaction.
               logger = null;

           }
           return functionReturnValue;
       }

       /// <summary>
       /// Returns the numeric ServiceControllerStatus of the automation service, collapsed to two
       /// values: Stopped (1), or Running (4) for every other state, including pending and paused.
       /// </summary>
       public int DALC_GetServiceStatus()
       {
           int intReturnValue = 0;

           try
           {
               // Reading Status throws if the service cannot be queried, for example when it does
               // not exist. The empty catch then leaves the result at 0.
               if (new ServiceController("GSTPortalAutomationService").Status == ServiceControllerStatus.Stopped)
               {
                   intReturnValue = System.Convert.ToInt32(ServiceControllerStatus.Stopped);
               }
               else
               {
                   intReturnValue = System.Convert.ToInt32(ServiceControllerStatus.Running);
               }

           }
           catch
           {

           }
           return intReturnValue;
       }


       /// <summary>
       /// Toggles the automation service. Pass the current status and get back the status read
       /// after the request. For example, 1 (Stopped) starts it and 4 (Running) stops it.
       /// </summary>
       public int DALC_StartStopService(int status)
       {
           try
           {
               ServiceController service = new ServiceController("GSTPortalAutomationService");
               // Any other input value, such as 0 or a pending state, skips both branches and is
               // returned unchanged.
               if (status == (int)ServiceControllerStatus.Stopped)
               {
                   service.Start();
                   // Status is read right after Start without waiting, so a service still starting
                   // is reported as Running because it is not Stopped.
                   if (service.Status == ServiceControllerStatus.Stopped)
                   {
                       status = (int)ServiceControllerStatus.Stopped;
                   }
                   else
                   {
                       status = (int)ServiceControllerStatus.Running;
                   }
               }
               else if (status == (int)ServiceControllerStatus.Running)
               {
                   service.Stop();
                   // A service still in the middle of stopping is not yet Stopped, so it is
                   // reported as Running.
                   if (service.Status == ServiceControllerStatus.Stopped)
                   {
                       status = (int)ServiceControllerStatus.Stopped;
                   }
                   else
                   {
                       status = (int)ServiceControllerStatus.Running;
                   }
               }
           }
           catch
           {
               // Any failure to control the service returns 0, the same value
               // DALC_GetServiceStatus returns when it cannot read the status.
               status = 0;
           }
           return status;
       }

       /// <summary>
       /// Deletes one source document's staged rows through a form-specific procedure. If that
       /// succeeds, it also runs DeleteTmpTables with the same statement, then commits or rolls
       /// back.
       /// </summary>
       public bool DeleteDatafromTablesOnBehalfofId(string id, int Fyear, int Month, string FormType, LogTransaction objtransaction, ref WebtelException.WebtelException webex)
       {
           bool functionReturnValue = false;
           string _strQuery;
           string SPName = "";
           // The form type is matched case-insensitively. An unlisted form type leaves SPName
           // empty, and a statement is still built from it.
           if (FormType.ToUpper().Equals("SALE"))
           {
               SPName = "GST_GSTR1_DELETE_SALE";
           }
           else if (FormType.ToUpper().Equals("SURCHARGE"))
           {
               SPName = "GST_GSTR1_DELETE_SURCHARGE";
           }
           else if (FormType.ToUpper().Equals("PURCHASE"))
           {
               SPName = "GST_GSTR1_DELETE_PURCHASE";
           }
           else if (FormType.ToUpper().Equals("COMMISSION"))
           {
               SPName = "GST_GSTR1_DELETE_COMMISSION_";
           }
           else if (FormType.ToUpper().Equals("FIRMPARTY"))
           {
               SPName = "GST_GSTR1_DELETE_FIRMPARTY";
           }
           else if (FormType.ToUpper().Equals("CREDIT"))
           {
               SPName = "GST_GSTR1_DELETE_CREDITDEBIT";
           }
           else if (FormType.ToUpper().Equals("ADVANCE"))
           {
               SPName = "GST_GSTR1_DELETE_ADVANCE";
           }
           else if (FormType.ToUpper().Equals("ADVANCE_ADJ"))
           {
               SPName = "GST_GSTR1_DELETE_ADVANCE_ADJUST";
           }
           else if (FormType.ToUpper().Equals("ECOMMERCE"))
           {
               SPName = "GST_GSTR1_DELETE_ECOMMERCE";
           }
           else if (FormType.ToUpper().Equals("DENOTIFIED"))
           {
               SPName = "GST_GSTR7_DELETE_STAGING_9B";
           }
           else if (FormType.ToUpper().Equals("NIL"))
           {
               SPName = "GST_GSTR1_DELETE_NIL_STAGING";
           }
           else if (FormType.ToUpper().Equals("PANISSUED"))
           {
               SPName = "GST_GSTR7_DELETE_PANISSUED";
           }
           else if (FormType.ToUpper().Equals("TCSTRANSFERRED"))
           {
               SPName = "GST_GSTR7_DELETE_TRANSFERR";
           }
           else if (FormType.ToUpper().Equals("CORE"))
           {
               SPName = "GST_GSTR7_DELETE_CORE";
           }
           // On Oracle, only SALE, PURCHASE and CREDIT switch to GSTR1_PKG procedures. For
           // example, "credit" becomes GSTR1_PKG.GSTR1_DELETE_CREDITDEBIT, while DENOTIFIED keeps
           // GST_GSTR7_DELETE_STAGING_9B.
           if (providerName.ToUpper().Equals("ORACLE"))
           {
               if (FormType.ToUpper().Equals("SALE"))
               {
                   SPName = "GSTR1_PKG.GSTR1_DELETE_SALE";
               }
               else if (FormType.ToUpper().Equals("PURCHASE"))
               {
                   SPName = "GSTR1_PKG.GSTR1_DELETE_PURCHASE";
               }
               else if (FormType.ToUpper().Equals("CREDIT"))
               {
                   SPName = "GSTR1_PKG.GSTR1_DELETE_CREDITDEBIT";
               }
           }
           try
           {
               // Argument order is id, Fyear, Month, Transaction, Branchcode, YearCode,
               // TransactionNo, EntrySrNo. Fyear, Month and TransactionNo go in unquoted, and the
               // rest are escaped and quoted.
               _strQuery = "call "+ SPName +"('"+ EscapeLiteral(id) + "'," + Fyear + "," + Month + ",'" + EscapeLiteral(objtransaction.Transaction)  +"','" + EscapeLiteral(objtransaction.Branchcode) + "','" + EscapeLiteral(objtransaction.YearCode) + "'," + objtransaction.TransactionNo + ",'" + EscapeLiteral(objtransaction.EntrySrNo) + "');";
               if (TryInsertErrorRecord(_strQuery, ref webex))
               {
                   // DeleteTmpTables gets the connection from gstApplication and the same
                   // statement, and its result becomes the method's result. The shared transaction
                   // is still settled below by errorMsg.
                   functionReturnValue = objGST.DeleteTmpTables(gstApplication.GetConnectionObject(), _strQuery, ref webex);
               }
               else
               {
                   functionReturnValue = false;
                   webex.errorMsg = PARAMETERERRMSG;
               }
           }
           catch (Exception ex)
           {
               functionReturnValue = false;
               webex.errorMsg = PARAMETERERRMSG;
               ExceptionLogClass.LogEntry(webex, ex.ToString());
           }
           finally
           {
               // As in the party-clear method, the transaction outcome follows errorMsg, and the
               // connection is closed and released afterwards.
               if (string.Equals(webex.errorMsg, SUCCESSMSG))
               {
                   if (providerName.ToUpper().Equals("MYSQL"))
                   {
                       mySqlTransaction.Commit();
                   }
                   else if (providerName.ToUpper().Equals("MSSQL"))
                   {
                       sqlTransaction.Commit();
                   }
                   else if (providerName.ToUpper().Equals("ORACLE"))
                   {
                       oracleTransaction.Commit();
                   }
               }
               else
               {
                   webex.ErrorMessageCaption = CAPTIONERRMSG1;
                   functionReturnValue = false;
                   if (providerName.ToUpper().Equals("MYSQL"))
                   {
                       mySqlTransaction.Rollback();
                   }
                   else if (providerName.ToUpper().Equals("MSSQL"))
                   {
                       sqlTransaction.Rollback();
                   }
                   else if (providerName.ToUpper().Equals("ORACLE"))
                   {
                       oracleTransaction.Rollback();
                   }
               }

               ((dynamic)logger).Close();
               logger = null;

           }

           return functionReturnValue;

       }

       /// <summary>
       /// Marks branches whose upper-cased GST number contains "CR" and whose flag is 0 with status
       /// flag 4, then reads back the codes of all branches at flag 4.
       /// </summary>
       public DataSet DALC_GetGSTIN(ref WebtelException.WebtelException webexception)
       {
           DataSet ds = new DataSet();
           // parameters is a shared field, so it is replaced here to keep keys from earlier calls
           // out of this request.
           parameters = new Dictionary<string, string>();
           try
           {
               // The update uses the QUERY key and the select uses SELECTQUERY. The select also
               // returns branches that were already at flag 4 before this call.
               string value = "Update BRANCH SET STATUS_FLAG = 4 where UPPER(COMPANY_GSTNO) like '%CR%' and STATUS_FLAG = 0;";
               parameters.Add("QUERY", value);
               value = "select BRANCH_CODE from BRANCH where UPPER(COMPANY_GSTNO) like '%CR%' and STATUS_FLAG = 4";
               parameters.Add("SELECTQUERY", value);
               ds = this.DataSetHandler(parameters, ref webexception);
               if ((ds != null))
               {
                   DataTable dtcolchk = ds.Tables[0];
                   // SUCCESSMSG is set only when the first table has more than one column. If the
                   // DataSet has no tables, indexing it throws and the catch returns the DataSet
                   // as it is.
                   if (dtcolchk.Columns.Count > 1)
                   {
                       webexception.errorMsg = SUCCESSMSG;
                   }
               }
               return ds;
           }
           catch (Exception ex)
           {
               webexception.errorMsg = PARAMETERERRMSG;
               ExceptionLogClass.LogEntry(webexception, ex.ToString());
               return ds;
           }
       }

       /// <summary>
       /// Loads modification-log rows with LOG_DATETIME between FromDate and ToDate, both ends
       /// included. Both dates are compared as quoted literals, and the results are ordered by
       /// time.
       /// </summary>
       public DataSet LoadEditingLogData(string FromDate, string ToDate, ref WebtelException.WebtelException webexception,string ModuleName)
       {
           DataSet ds = new DataSet();
           parameters = new Dictionary<string, string>();
           webex = webexception;
           try
           {
               // GSTR1 is matched case-sensitively and reads every module's rows unfiltered. Any
               // other module name filters with a LIKE on its upper-cased form.
               if (ModuleName.Equals("GSTR1"))
               {
                   // Accounting-software installs read gstportale.GST_DATALOGMODULE, and
                   // WebWithExcel installs read gstr1_datamodifylog. Any other application type
                   // adds no QUERY key at all.
                   if (ApplicationRegistration_DALC.ApplicationDatatype == GSTUtilityClass.ApplicationType.AccountingSoftware)
                   {
                       parameters.Add("QUERY", "SELECT ID, COLUMN_NAME, FORM_NAME, USER_ID, COMPUTER_NAME, LOG_DATETIME, PK_FIELD_CODDING, COLUMN_EXPR, JSON_FIELD_CODDING, OLDDATA"
                                                 + " from gstportale.GST_DATALOGMODULE"
                                                 + " where LOG_DATETIME" + " >= '" + EscapeLiteral(FromDate) + "'" + " and LOG_DATETIME" + " <= '" + EscapeLiteral(ToDate) + "'" + " order by LOG_DATETIME;");

                   }
                   else if (ApplicationRegistration_DALC.ApplicationDatatype == GSTUtilityClass.ApplicationType.WebWithExcel)
                   {
                       parameters.Add("QUERY", "SELECT LOG_ID, COLUMN_ID, USER_ID, COMPUTER_NAME, LOG_DATETIME, PK_FIELD_CODDING, COLUMN_EXPR, JSON_FIELD_CODDING, OLDDATA"
                                                + " from gstr1_datamodifylog"
                                                + " where LOG_DATETIME" + " >= '" + EscapeLiteral(FromDate) + "'" + " and LOG_DATETIME" + " <= '" + EscapeLiteral(ToDate) + "'" + " order by LOG_DATETIME;");

                   }
               }
               else
               {
                   if (ApplicationRegistration_DALC.ApplicationDatatype == GSTUtilityClass.ApplicationType.AccountingSoftware)
                   {
                       // Here the module name is matched against FORM_NAME. The
                       // gstr1_datamodifylog branch below matches MODULE_NAME instead.
                       parameters.Add("QUERY", "SELECT ID, COLUMN_NAME, FORM_NAME, USER_ID, COMPUTER_NAME, LOG_DATETIME, PK_FIELD_CODDING, COLUMN_EXPR, JSON_FIELD_CODDING, OLDDATA"
                                               + " from gstportale.GST_DATALOGMODULE where FORM_NAME like '%" + EscapeLiteral(ModuleName.ToUpper()) + "%'"
                                               + " and LOG_DATETIME" + " >= '" + EscapeLiteral(FromDate) + "'" + " and LOG_DATETIME" + " <= '" + EscapeLiteral(ToDate) + "'" + " order by LOG_DATETIME;");

                   }
                   else if (ApplicationRegistration_DALC.ApplicationDatatype == GSTUtilityClass.ApplicationType.WebWithExcel)
                   {
                       parameters.Add("QUERY", "SELECT LOG_ID, COLUMN_ID, USER_ID, COMPUTER_NAME, LOG_DATETIME, PK_FIELD_CODDING, COLUMN_EXPR, JSON_FIELD_CODDING, OLDDATA"
                                              + " from gstr1_datamodifylog where MODULE_NAME like '%" + EscapeLiteral(ModuleName.ToUpper()) + "%'"
                                              + " and LOG_DATETIME" + " >= '" + EscapeLiteral(FromDate) + "'" + " and LOG_DATETIME" + " <= '" + EscapeLiteral(ToDate) + "'" + " order by LOG_DATETIME;");

                   }
               }
               // Success is set only when a DataSet came back and DataSetHandler left errorMsg
               // empty or already at SUCCESSMSG.
               ds = this.DataSetHandler(parameters, ref webexception);
               if (ds != null && (string.IsNullOrEmpty(webexception.errorMsg) || string.Equals(webexception.errorMsg, SUCCESSMSG)))
                   webex.errorMsg = SUCCESSMSG;
           }
           catch (Exception ex)
           {
               webex.errorMsg = PARAMETERERRMSG;
               ExceptionLogClass.LogEntry(webex, ex.ToString());
           }
           return ds;
       }

       /// <summary>
       /// Inserts each GSTR7 row in the list into one shared transaction, then commits or rolls
       /// back once for the whole list and closes the connection.
       /// </summary>
       public bool DALC_updatestagingdataforGSTR7(string FormType, ref WebtelException.WebtelException webex, List<EntityPChild> objEntity)
       {
           bool functionReturnValue = false;
           string queryStatement = "";
           // Every row runs on the same open connection, so all statements join the transaction
           // begun by the first TryInsertErrorRecord call.
           for (int m = 0; m < objEntity.Count; m++)
           {
               try
               {
                   // A list item that is not a GST_PushDataGSTR7 throws here. The catch records
                   // PARAMETERERRMSG, and the loop goes on with the next item.
                   GST_PushDataGSTR7 objPush = (GST_PushDataGSTR7)objEntity[m];
                   objPush.gCode = GSTApplicatationClass.isValidString(objPush.gCode) ? objPush.gCode = GSTUtilityClass.toSqlString(objPush.gCode, "", "") : "";
                   // A non-empty typeOfDeduction selects GSTR7_INSERTDEDUCTEE. Otherwise, a Type
                   // of "csv" in any case selects GSTR7_INSERTTRANSFERRED, and anything else
                   // selects GSTR7_NIL.
                   string QueryString = ((!string.IsNullOrEmpty(objPush.typeOfDeduction)) ? "call GSTR7_INSERTDEDUCTEE(" : (objPush.Type.ToLower() == "csv") ? "call GSTR7_INSERTTRANSFERRED(" : "call GSTR7_NIL (");
                   // The statement has 28 arguments. gCode is quoted without EscapeLiteral because
                   // it was already converted by toSqlString. fyr, tdsFactor and the three amount
                   // fields go in unquoted.
                   queryStatement = QueryString + "'" + objPush.gCode + "',"
                                     + "'" + EscapeLiteral(objPush.finYear) + "',"
                                     + "" + objPush.fyr + ","
                                     + "" + objPush.tdsFactor + ","
                                     + "'" + EscapeLiteral(objPush.monTaxPer) + "',"
                                     + "'" + EscapeLiteral(objPush.refId) + "',"
                                     + "'" + EscapeLiteral(objPush.refIdRevised) + "',"
                                     + "'" + EscapeLiteral(objPush.Date_) + "',"
                                     + "'" + EscapeLiteral(objPush.dedDetailReconStatus) + "',"
                                     + "'" + EscapeLiteral(objPush.recoMatchId) + "',"
                                     + "'" + EscapeLiteral(objPush.metaDetailsReconStatus) + "',"
                                     + "'" + EscapeLiteral(objPush.metaDetailsErrorCode) + "',"
                                     + "'" + EscapeLiteral(objPush.panStatus) + "',"
                                     + "'" + EscapeLiteral(objPush.gSTRegStatus) + "',"
                                     + "'" + EscapeLiteral(objPush.legalStatus) + "',"
                                     + "'" + EscapeLiteral(objPush.reasonsRegCancel) + "',"
                                     + "" + objPush.aggregateTurnOverAmount + ","
                                     + "'" + EscapeLiteral(objPush.taxPeriodFormsReturn) + "',"
                                     + "'" + EscapeLiteral(objPush.cinLlpin) + "',"
                                     + "'" + EscapeLiteral(objPush.dtOfCurrentStatus) + "',"
                                     + "'" + EscapeLiteral(objPush.cUSTOMER_TYPE) + "',"
                                     + "'" + EscapeLiteral(objPush.sourceOfPan) + "',"
                                     + "'" + EscapeLiteral(objPush.tANStatus) + "',"
                                     + "'" + EscapeLiteral(objPush.allTANRemarks) + "',"
                                     + "'" + EscapeLiteral(objPush.reasonNoTANRemarks) + "',"
                                     + "" + objPush.tranferDepositeAmount + ","
                                     + "" + objPush.totalAmountCrRefund + ","
                                     + "'" + EscapeLiteral(objPush.vendorCode) + "');";


                   // functionReturnValue is overwritten for every row, so before the final check
                   // it reflects only the last row processed.
                   if (TryInsertErrorRecord(queryStatement, ref webex))
                   {
                       functionReturnValue=true;
                   }
                   else
                   {
                       functionReturnValue = false;
                       webex.errorMsg = PARAMETERERRMSG;
                   }
               }
               catch (Exception ex)
               {
                   functionReturnValue = false;
                   webex.errorMsg = PARAMETERERRMSG;
                   ExceptionLogClass.LogEntry(webex, ex.ToString());
               }
           }
           // One decision covers every row: the whole batch commits only if errorMsg equals
           // SUCCESSMSG after the loop, and otherwise it is all rolled back.
           if (string.Equals(webex.errorMsg, SUCCESSMSG))
           {
               if (providerName.ToUpper().Equals("MYSQL"))
               {
                   mySqlTransaction.Commit();
               }
               else if (providerName.ToUpper().Equals("MSSQL"))
               {
                   sqlTransaction.Commit();
               }
               else if (providerName.ToUpper().Equals("ORACLE"))
               {
                   oracleTransaction.Commit();
               }
           }
           else
           {
               webex.ErrorMessageCaption = CAPTIONERRMSG1;
               functionReturnValue = false;
               if (providerName.ToUpper().Equals("MYSQL"))
               {
                   mySqlTransaction.Rollback();
               }
               else if (providerName.ToUpper().Equals("MSSQL"))
               {
                   sqlTransaction.Rollback();
               }
               else if (providerName.ToUpper().Equals("ORACLE"))
               {
                   oracleTransaction.Rollback();
               }
           }

           ((dynamic)logger).Close();
           // Nulling logger forces the next write to open a new connection and begin a new
           // transaction.
           logger = null;
           return functionReturnValue;
       }

       /// <summary>
       /// Turns a value into text that can sit between single quotes in the generated SQL. A null
       /// value becomes an empty string through Convert.ToString.
       /// </summary>
       private string EscapeLiteral(object value)
       {
           string text = Convert.ToString(value);
           // Only MySQL has its backslashes doubled before the shared escaping, because MySQL
           // string literals treat a backslash as an escape character. For example, a\b becomes
           // a\\b.
           if (providerName != null && providerName.ToUpper().Equals("MYSQL"))
           {
               text = text.Replace("\\", "\\\\");
           }
           // The rest of the escaping is the same for every provider and is done by EscapeSql.
           return EscapeSql(text);
       }
   }
}
