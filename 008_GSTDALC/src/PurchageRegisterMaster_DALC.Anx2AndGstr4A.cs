/*
 * Builds stored-procedure calls or parameterised queries for downloaded GSTR-2A data and passes
 * them to the base class's GetDataSet, which returns the results as a DataSet. The
 * dictionary-based methods reset the shared lstQuery field at the start of each call, so keys left
 * by an earlier call are not carried over. Caught exceptions are logged, and the method still
 * returns a DataSet, which is empty if the failure happened before the base call. The GSTR-4A
 * method maps a month range onto four quarter parameters and only queries when the database type
 * is MySQL.
 */
using System;
using System.Data;

namespace GSTDALC
{
    public partial class PurchageRegisterMaster_DALC : BaseDALC
    {
       /// <summary>
       /// Picks the settled-invoice procedure's argument list from the global party level, then
       /// adds the ANX2 settlement calls, with two extra ISD calls when IsISD is not zero. All
       /// queries go to the base GetDataSet together in one call. The doubled braces in each format
       /// string produce a literal "{CALL ...}" text around the procedure call.
       /// </summary>
       public  DataSet GetGSTR2ASettledInvoicesANX2(double AsseseeId, double Premiseid, int Fyear, int Monthid,int IsISD, ref WebtelException.WebtelException webexception)
        {
            DataSet dsOut;
            dsOut = new DataSet();
            lstQuery = new System.Collections.Generic.Dictionary<string, string>();

            try
            {
                // Both this switch and the else-if chain below give the same result for each party
                // level: head office sends a trailing 0, master data sends AsseseeId, and any
                // other level sends eight arguments ending with AsseseeId and Premiseid.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == default(GSTUtility.PartyMasterType))
                {
                    switch (ApplicationRegistration_DALC.GlobalPartyLevel)
                    {
                        case GSTUtility.ApplicationPartyLevel.ADDNEWCOMPANYHEADOFFICE:
                            lstQuery.Add("GSTR2ASETTLEDINVOICESANX", string.Format("{{CALL INS_GSTR_2A_SETTLED_INVOICE({0},{1},{2},{3},{4},{5},{6})}}", AsseseeId, Premiseid, Fyear, Fyear, Monthid, Monthid, 0));
                            break;
                        case GSTUtility.ApplicationPartyLevel.GSTADDMASTERDATA:
                            lstQuery.Add("GSTR2ASETTLEDINVOICESANX", string.Format("{{CALL INS_GSTR_2A_SETTLED_INVOICE({0},{1},{2},{3},{4},{5},{6})}}", AsseseeId, Premiseid, Fyear, Fyear, Monthid, Monthid, AsseseeId));
                            break;
                        default:
                            lstQuery.Add("GSTR2ASETTLEDINVOICESANX", string.Format("{{CALL INS_GSTR_2A_SETTLED_INVOICE({0},{1},{2},{3},{4},{5},{6},{7})}}", AsseseeId, Premiseid, Fyear, Fyear, Monthid, Monthid, AsseseeId, Premiseid));
                            break;


                    }
                }
                else if (ApplicationRegistration_DALC.GlobalPartyLevel == GSTUtility.ApplicationPartyLevel.ADDNEWCOMPANYHEADOFFICE)
                {
                    lstQuery.Add("GSTR2ASETTLEDINVOICESANX", string.Format("{{CALL INS_GSTR_2A_SETTLED_INVOICE({0},{1},{2},{3},{4},{5},{6})}}", AsseseeId, Premiseid, Fyear, Fyear, Monthid, Monthid, 0));

                }
                else if (ApplicationRegistration_DALC.GlobalPartyLevel == GSTUtility.ApplicationPartyLevel.GSTADDMASTERDATA)
                {
                    lstQuery.Add("GSTR2ASETTLEDINVOICESANX", string.Format("{{CALL INS_GSTR_2A_SETTLED_INVOICE({0},{1},{2},{3},{4},{5},{6})}}", AsseseeId, Premiseid, Fyear, Fyear, Monthid, Monthid, AsseseeId));

                }
                else
                {
                    lstQuery.Add("GSTR2ASETTLEDINVOICESANX", string.Format("{{CALL INS_GSTR_2A_SETTLED_INVOICE({0},{1},{2},{3},{4},{5},{6},{7})}}", AsseseeId, Premiseid, Fyear, Fyear, Monthid, Monthid, AsseseeId, Premiseid));
                }
                // Both branches add the same two calls under keys ANX1 and ANX2. Only a non-zero
                // IsISD adds ANX3 and ANX4, so the key names must stay distinct or Dictionary.Add
                // will throw.
                if (IsISD == 0)
                {
                    lstQuery.Add("GSTR2ASETTLEDINVOICESANX1", string.Format("{{CALL INS_GSTR2_A_ANX2ISSETTLE_INVOICE({0},{1},{2},{3},{4},{5},{6})}}", AsseseeId, Premiseid, Fyear, Fyear, Monthid, Monthid, 0));
                    lstQuery.Add("GSTR2ASETTLEDINVOICESANX2", string.Format("{{CALL INS_GSTR2_A_ANX2CDNINVOICE_SETTLE({0},{1},{2},{3},{4},{5},{6})}}", AsseseeId, Premiseid, Fyear, Fyear, Monthid, Monthid, 0));

                }
                else
                {
                    lstQuery.Add("GSTR2ASETTLEDINVOICESANX1", string.Format("{{CALL INS_GSTR2_A_ANX2ISSETTLE_INVOICE({0},{1},{2},{3},{4},{5},{6})}}", AsseseeId, Premiseid, Fyear, Fyear, Monthid, Monthid, 0));
                    lstQuery.Add("GSTR2ASETTLEDINVOICESANX2", string.Format("{{CALL INS_GSTR2_A_ANX2CDNINVOICE_SETTLE({0},{1},{2},{3},{4},{5},{6})}}", AsseseeId, Premiseid, Fyear, Fyear, Monthid, Monthid, 0));
                    // The ISD calls pass year and month in the order Fyear, Monthid, Fyear,
                    // Monthid. The calls above pass Fyear, Fyear, Monthid, Monthid.
                    lstQuery.Add("GSTR2ASETTLEDINVOICESANX3", string.Format("{{CALL INS_GSTR2_A_ANX2ISD_INVOICE({0},{1},{2},{3},{4},{5},{6})}}", AsseseeId, Premiseid, Fyear, Monthid, Fyear, Monthid, 0));
                    lstQuery.Add("GSTR2ASETTLEDINVOICESANX4", string.Format("{{CALL INS_GSTR2_A_ANX2CDINISD_SETTLE({0},{1},{2},{3},{4},{5},{6})}}", AsseseeId, Premiseid, Fyear, Monthid, Fyear, Monthid, 0));

                }

                dsOut = base.GetDataSet(this, lstQuery, ref webexception);
                WebtelError.Info("End " + getClassName + "." + "GetGSTR2ASettledInvoicesANX2");

            }
            catch (Exception ex)
            {
                WebtelError.Info("Error in " + getClassName + "." + "GetGSTR2ASettledInvoicesANX2");
                WebtelError.Error(WebtelException.clsExceptionLog.GetLog(ex));
            }

            return dsOut;
        }
       /// <summary>
       /// Returns GSTR-2A data for the GSTR-4A view by turning MonthFrom..MonthTo into four quarter
       /// parameters. For any database type other than MySQL, no query runs and an empty DataSet is
       /// returned.
       /// </summary>
       public DataSet GetGSTR_4ADataAnnualy2A(int Module, long AssesseeId, long PremiseId, int Fyear, int MonthFrom, int MonthTo, ref WebtelException.WebtelException webexception)
       {
           DataSet dsOut = new DataSet();
           // Each quarter value starts one above the month it stands for (4, 5, 6, 7). It drops to
           // that month (3, 4, 5, 6) only if the loop below visits it. For example, MonthFrom=3
           // and MonthTo=5 gives q1=3, q2=4, q3=5 and q4=7.
           int q1 = 4, q2 = 5, q3 = 6, q4 = 7, aqfn = Module;

           // If MonthFrom is 1 to 3 and MonthTo is below it, the range is walked from MonthTo up
           // to MonthFrom. For example, From=3 and To=1 visits 1 to 3, so only q1 becomes 3 and
           // the others stay 5, 6 and 7.
           if (MonthFrom > 0 && MonthFrom <= 3 && MonthTo < MonthFrom)
           {
               for (int i = MonthTo; i <= MonthFrom; i = i + 1)
               {
                   switch (i)
                   {
                       case 3:
                           q1 = i;
                           break;

                       case 4:
                           q2 = i;
                           break;

                       case 5:
                           q3 = i;
                           break;

                       case 6:
                           q4 = i;
                           break;
                   }
               }
           }
           else
           {
               // In every other case the loop runs from MonthFrom to MonthTo. If MonthTo is less
               // than MonthFrom here, the loop never runs and all four defaults are kept.
               for (int i = MonthFrom; i <= MonthTo; i = i + 1)
               {
                   switch (i)
                   {
                       case 3:
                           q1 = i;
                           break;

                       case 4:
                           q2 = i;
                           break;

                       case 5:
                           q3 = i;
                           break;

                       case 6:
                           q4 = i;
                           break;
                   }
               }
           }


           try
           {
               if (AppDatabasetype == GSTUtility.DatabaseType.MySQL)
               {

                   System.Collections.Generic.List<MySql.Data.MySqlClient.MySqlParameter> lstSqlParams = new System.Collections.Generic.List<MySql.Data.MySqlClient.MySqlParameter>();

                   lstSqlParams.Add(new MySql.Data.MySqlClient.MySqlParameter("FYEAR", (object)Fyear));
                   lstSqlParams.Add(new MySql.Data.MySqlClient.MySqlParameter("ASSESSEEID", (object)AssesseeId));
                   lstSqlParams.Add(new MySql.Data.MySqlClient.MySqlParameter("PREMISEID", (object)PremiseId));
                   // The party master type is sent as its integer enum value.
                   lstSqlParams.Add(new MySql.Data.MySqlClient.MySqlParameter("GLOBALPARTYMASTERTYPE", (object)(int)ApplicationRegistration_DALC.GlobalPartyMasterType));

                   lstSqlParams.Add(new MySql.Data.MySqlClient.MySqlParameter("Q11TH_F", (object)q1));
                   lstSqlParams.Add(new MySql.Data.MySqlClient.MySqlParameter("Q13TH_F", (object)q2));
                   lstSqlParams.Add(new MySql.Data.MySqlClient.MySqlParameter("Q15TH_F", (object)q3));
                   lstSqlParams.Add(new MySql.Data.MySqlClient.MySqlParameter("Q18TH_F", (object)q4));
                   lstSqlParams.Add(new MySql.Data.MySqlClient.MySqlParameter("MODULE", (object)aqfn));

                   // A zero PremiseId selects SELECT_GSTR2A, and any other premise selects
                   // SELECT_GSTR2A_Alternate. Both receive the same parameter list.
                   if (PremiseId == 0)
                   {
                       dsOut = base.GetDataSet(this, "SELECT_GSTR2A", lstSqlParams, ref webexception);
                   }
                   else
                   {
                       dsOut = base.GetDataSet(this, "SELECT_GSTR2A_Alternate", lstSqlParams, ref webexception);
                   }

               }
           }
           catch (Exception ex)
           {
               WebtelError.Info("Error in " + getClassName + "." + "GetGSTR_1Data");
               WebtelError.Error(WebtelException.clsExceptionLog.GetLog(ex));
           }

           return dsOut;
       }
       /// <summary>
       /// Lists the distinct months for which CDNR debit/credit-note rows exist for this assessee
       /// and premise. It runs one query for the given financial year and one for the year before,
       /// returned under keys GETMONTH and GETMONTH11.
       /// </summary>
       public DataSet GetDownloadedCDNRmonthList(long AssesseeId, long PremiseId, int Fyear, ref WebtelException.WebtelException webexception)
       {
           DataSet dsRetVal;
           dsRetVal = new DataSet();
           lstQuery = new System.Collections.Generic.Dictionary<string, string>();

           try
           {
               lstQuery.Add("GETMONTH", string.Format("SELECT DISTINCT D.MONTHINDSN FROM tbl_gstr2a_dnupinv_cdnr as D Where D.PremiseCode = {0} and D.FinancialYear={1} and D.AssesseeCode={2}", PremiseId, Fyear, AssesseeId));
               // Uses Fyear - 1 to cover the previous financial year. Otherwise this query is the
               // same as GETMONTH.
               lstQuery.Add("GETMONTH11", string.Format("SELECT DISTINCT D.MONTHINDSN FROM tbl_gstr2a_dnupinv_cdnr as D Where D.PremiseCode = {0} and D.FinancialYear={1} and D.AssesseeCode={2}", PremiseId, (Fyear - 1), AssesseeId));

               dsRetVal = base.GetDataSet(this, lstQuery, ref webexception);
               // This runs after a base call that returned normally, and only when
               // webexception.Message is an empty string.
               if (webexception.Message == "")
               {
                   webexception.Info("Error in " + getClassName + "." + "ImportCDNA_ExcelUpload");
               }

           }
           catch (Exception ex)
           {
               webexception.Info("Error in " + getClassName + "." + "ImportCDNA_ExcelUpload");
               webexception.Error(WebtelException.clsExceptionLog.GetLog(ex));
           }


           return dsRetVal;
       }
       /// <summary>
       /// Runs caller-supplied query strings as a single batch. Each ArrayList item is converted to
       /// text and used as is.
       /// </summary>
       public DataSet GetDataSet(long AssesseeId, long PremiseId, int Fyear, int MonthId, System.Collections.ArrayList AL, ref WebtelException.WebtelException webexception)
       {
           DataSet dsetData;
           lstQuery = new System.Collections.Generic.Dictionary<string, string>();

           dsetData = new DataSet();
           try
           {

               // Keys are numbered from 1 (GetGSTR1ARecord1, GetGSTR1ARecord2, and so on), so each
               // key is unique. An empty ArrayList sends an empty dictionary to the base call.
               for (int i = 0; i <= AL.Count - 1; i = i + 1)
               {
                   lstQuery.Add("GetGSTR1ARecord" + Convert.ToString(i + 1), Convert.ToString(AL[i]));
               }


               dsetData = base.GetDataSet(this, lstQuery, ref webexception);
               if (webexception.Message == "")
               {
                   webexception.Info("Error in " + getClassName + "." + "GetDataSet");
               }

           }

           catch (Exception ex)
           {
               webexception.Info("Error in " + getClassName + "." + "GetDataSet");
               webexception.Error(WebtelException.clsExceptionLog.GetLog(ex));
           }
           // If the loop or the base call throws, the exception is logged through webexception.
           // The DataSet created before the try block is then returned empty.
           return dsetData;
       }
    }
}
