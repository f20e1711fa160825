/*
 * Reads DataSets for one assessee and premise, filtered by financial year and, in most methods, by
 * month, form type, or return type and module. Every method follows one pattern. It replaces the
 * shared param field with a fresh dictionary from GSTHelpler.GetIParam, passes it with SPName and
 * a joined name/value filter to BuildSqlQuery.SetQuery, runs DataRequest.GetDataSet and logs the
 * method name. Thrown exceptions are caught and logged, and the caller gets the DataSet the method
 * started with. Errors reported through webexception travel back by reference instead.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using GSTInterface;
using BrasatiaException;
using GSTUtility;
using MySql.Data.MySqlClient;


namespace GSTDALC
{
    public partial class GST_FileToken_DALC : ReportProcedureDALC
    {
        /// <summary>
        /// Overwritten at the start of every method, so it only holds the parameters of the most
        /// recent request on this instance.
        /// </summary>
        Dictionary<string, string> param;

        public GST_FileToken_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }

        /// <summary>
        /// Call the method to get the database table data.
        /// </summary>
        /// <returns>The DataSet object got after executing SP and passing exception object by reference.</returns>
        public DataSet GetCurrentMonthData(long AssesseeId,  long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            // Begins as gsttable's empty DataSet; if anything in the try block throws before
            // GetDataSet returns, this is what the caller receives.
            DataSet ds = gsttable.EmptyDataSet();
            param = GSTHelpler.GetIParam();

            try
            {
                BuildSqlQuery.SetQuery(param, SPName, StringHelper.Join("  AssesseeId=", AssesseeId, "PremiseId=", PremiseId, "Fyear=", Fyear, "MonthId=", MonthId));

                BuildSqlQuery.SetQuery(param, SPName, StringHelper.Join("  AssesseeId=", AssesseeId, "PremiseId=", PremiseId, "Fyear=", Fyear, "MonthId=", MonthId));

              
                ds = DataRequest.GetDataSet(this, param, ref webexception);
                LogHelper.WriteInfo(BrasatiaError, "GetData");

            }
            catch (Exception ex)
            {
                // Writes the label first, then the full exception with its stack trace from
                // ex.ToString().
                LogHelper.WriteInfo(BrasatiaError, "GetData");
                LogHelper.WriteError(BrasatiaError, ex.ToString());
            }
            return ds;
        }

        /// <summary>
        /// Same flow as GetCurrentMonthData, but adds FormType as a fifth filter pair after
        /// MonthId.
        /// </summary>
        public DataSet GetCurrentMonthDataByFormType(long AssesseeId, long PremiseId, int Fyear, int MonthId, int FormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = gsttable.EmptyDataSet();
            param = GSTHelpler.GetIParam();

            try
            {
                BuildSqlQuery.SetQuery(param, SPName, StringHelper.Join("  AssesseeId=", AssesseeId, "PremiseId=", PremiseId, "Fyear=", Fyear, "MonthId=", MonthId,"FormType=",FormType));

                BuildSqlQuery.SetQuery(param, SPName, StringHelper.Join("  AssesseeId=", AssesseeId, "PremiseId=", PremiseId, "Fyear=", Fyear, "MonthId=", MonthId,"FormType=",FormType));


                ds = DataRequest.GetDataSet(this, param, ref webexception);
                LogHelper.WriteInfo(BrasatiaError, "GetCurrentMonthDataByFormType");

            }
            catch (Exception ex)
            {
                LogHelper.WriteInfo(BrasatiaError, "GetCurrentMonthDataByFormType");
                LogHelper.WriteError(BrasatiaError, ex.ToString());
            }
            return ds;
        }

        public DataSet GetToken(long AssesseeId, long PremiseId, int Fyear, int MonthId, GSTUtility.ReturnType obj_ReturnType, GSTUtility.ReturnModule obj_ReturnModule, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = gsttable.EmptyDataSet();
            param = GSTHelpler.GetIParam();

            try
            {
                // Both enum arguments are cast to int, so the filter carries their numeric values
                // under the names obj_ReturnType and obj_ReturnModule.
                BuildSqlQuery.SetQuery(param, SPName, StringHelper.Join("  AssesseeId=", AssesseeId, "PremiseId=", PremiseId, "Fyear=", Fyear, "MonthId=", MonthId, "obj_ReturnType=", (int)obj_ReturnType, "obj_ReturnModule=", (int)obj_ReturnModule));


                ds = DataRequest.GetDataSet(this, param, ref webexception);
                // Runs only after GetDataSet returns; a thrown exception skips this line and goes
                // to the catch block.
                LogHelper.WriteInfo(BrasatiaError, "GetToken");

            }
            catch (Exception ex)
            {
                LogHelper.WriteInfo(BrasatiaError, "GetToken");
                LogHelper.WriteError(BrasatiaError, ex.ToString());
            }
            return ds;
        }

        /// <summary>
        /// Annual variant with no month: it sends Fyear and the following year as todate, and sends
        /// the return type under the name FormType.
        /// </summary>
        public DataSet GetTokenAnnual(long AssesseeId, long PremiseId, int Fyear, GSTUtility.ReturnType obj_ReturnType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = gsttable.EmptyDataSet();
            param = GSTHelpler.GetIParam();

            try
            {
                // todate is derived as Fyear + 1, so Fyear 2023 gives Fyear=2023 and todate=2024
                // in the filter.
                BuildSqlQuery.SetQuery(param, SPName, StringHelper.Join("  AssesseeId=", AssesseeId, "PremiseId=", PremiseId, "Fyear=", Fyear, "todate=",(Fyear+1), "FormType=", (int)obj_ReturnType));


                ds = DataRequest.GetDataSet(this, param, ref webexception);
                LogHelper.WriteInfo(BrasatiaError, "GetTokenAnnual");

            }
            catch (Exception ex)
            {
                LogHelper.WriteInfo(BrasatiaError, "GetTokenAnnual");
                LogHelper.WriteError(BrasatiaError, ex.ToString());
            }
            return ds;
        }
        public DataSet GetToken1(long AssesseeId, long PremiseId, int Fyear, int MonthId, GSTUtility.ReturnType obj_ReturnType, GSTUtility.ReturnModule obj_ReturnModule, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = gsttable.EmptyDataSet();
            param = GSTHelpler.GetIParam();

            try
            {
                // Picks the filter by ApplicationRegistration_DALC.ApplicationDatatype. The WB and
                // CST branches build the same filter. Any other data type skips SetQuery, so
                // GetDataSet receives param as GetIParam returned it.
                if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationDataType.WB)
                {
                    BuildSqlQuery.SetQuery(param, SPName, StringHelper.Join("  AssesseeId=", AssesseeId, "PremiseId=", PremiseId, "Fyear=", Fyear, "MonthId=", MonthId, "obj_ReturnType=", (int)obj_ReturnType, "obj_ReturnModule=", (int)obj_ReturnModule));
                }
                else if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationDataType.CST)
                {
                    BuildSqlQuery.SetQuery(param, SPName, StringHelper.Join("  AssesseeId=", AssesseeId, "PremiseId=", PremiseId, "Fyear=", Fyear, "MonthId=", MonthId, "obj_ReturnType=", (int)obj_ReturnType, "obj_ReturnModule=", (int)obj_ReturnModule));
                }

                ds = DataRequest.GetDataSet(this, param, ref webexception);
                LogHelper.WriteInfo(BrasatiaError, "GetToken1");

            }
            catch (Exception ex)
            {
                LogHelper.WriteInfo(BrasatiaError, "GetToken1");
                LogHelper.WriteError(BrasatiaError, ex.ToString());
            }
            return ds;
        }
    }
    }
