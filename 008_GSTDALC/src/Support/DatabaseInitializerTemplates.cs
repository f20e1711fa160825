/*
 * Every read goes through Read, which opens a fresh connection to the template file, runs one
 * statement and closes the connection again, so the methods share no state and can be called in
 * any order. ReadAll builds an unfiltered SELECT from the table name. The filtered reads write
 * their WHERE clause with ? markers and pass the enum values cast to int. OLE DB binds ? markers
 * by position, so the order of the values must match the order of the markers; the @p names are
 * only labels.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.OleDb;
using GSTDALC;
using GSTUtility;

namespace Support
{
    /// <summary>
    /// The template-utility reads of GetRemotClassObject.ComputationDrCrAdvance.cs (video help, template masters, computation
    /// structures, return and state lists ...). DatabaseInitializer registers the template database
    /// (GSTApplicatationClass.Accessdbcomp) as an OLE DB connection; each read runs one SELECT on that
    /// connection (clsOledbDatabaseUtil), with the filter values as OLE DB parameters, and returns the rows
    /// as a table named after the template table. A failure is written to webexception and gives an
    /// empty DataSet.
    /// </summary>
    internal static class DatabaseInitializerTemplates
    {
        /// <summary>
        /// On failure the returned DataSet is the empty one created here, with no tables, and the
        /// error text goes to webexception.
        /// </summary>
        private static DataSet Read(string table, string sql, ref WebtelException.WebtelException webexception, params object[] values)
        {
            // A null error object is replaced so the logging calls below always have one to write
            // to, and the caller receives it through the ref.
            if (webexception == null)
                webexception = new WebtelException.WebtelException();
            // Starts empty so that a failed open or an exception still returns a non-null DataSet.
            DataSet ds = new DataSet();
            // A new helper is created on every call, on the static template path; nothing is
            // reused between reads.
            clsOledbDatabaseUtil db = new clsOledbDatabaseUtil(GSTApplicatationClass.Accessdbcomp);
            try
            {
                if (db.OpenConnection())
                {
                    // The command carries only parameters; the SQL text and the table name go to
                    // the helper separately.
                    OleDbCommand command = new OleDbCommand();
                    // The names are @p0, @p1 and so on in argument order, and for OLE DB only that
                    // order matters, matching the ? markers left to right. For example,
                    // GetDisableCells adds the form type as @p0 and TableId as @p1.
                    for (int i = 0; i < values.Length; i++)
                        command.Parameters.AddWithValue("@p" + i, values[i]);
                    ds = db.GetDataSetForQueries(command, new List<string> { sql }, new List<string> { table });
                }
                else
                    DalcLog.Error(webexception, "The template database " + GSTApplicatationClass.Accessdbcomp + " could not be opened");
            }
            catch (Exception ex)
            {
                // Any exception from opening, binding or the query is logged into webexception and
                // swallowed, and ds stays the empty set.
                DalcLog.Error(webexception, DalcLog.Format(ex));
            }
            finally
            {
                // Runs on every path, including a failed open, so the helper's connection is
                // closed after each read.
                db.CloseConnection();
            }
            return ds;
        }

        /// <summary>
        /// The table name goes into the SQL text itself; each caller below passes a fixed literal.
        /// </summary>
        private static DataSet ReadAll(string table, ref WebtelException.WebtelException webexception)
        {
            return Read(table, "select * from " + table, ref webexception);
        }

        /// <summary>The video help links (the same list as GetVideoList).</summary>
        public static DataSet Get_VideoHelp(this DatabaseInitializer template, ref WebtelException.WebtelException webexception) { return ReadAll("VideoHelp", ref webexception); }
        /// <summary>
        /// Delegates to Get_VideoHelp, so changing one changes both.
        /// </summary>
        public static DataSet GetVideoList(this DatabaseInitializer template, ref WebtelException.WebtelException webexception) { return template.Get_VideoHelp(ref webexception); }

        public static DataSet GetBackupTempData(this DatabaseInitializer template, ref WebtelException.WebtelException webexception) { return ReadAll("BackupTemplate", ref webexception); }
        public static DataSet TemplateUtility_DALC_GetGlobalData(this DatabaseInitializer template, ref WebtelException.WebtelException webexception) { return ReadAll("GlobalData", ref webexception); }

        public static DataSet GetComputationStructure(this DatabaseInitializer template, DealerType DType, int GSTVer, ref WebtelException.WebtelException webexception)
        {
            // DType is cast to its int value for the DealerType marker; GSTVer binds second, to
            // the GSTVersion marker.
            return Read("ComputationStructure", "select * from ComputationStructure where DealerType = ? and GSTVersion = ?", ref webexception, (int)DType, GSTVer);
        }

        /// <summary>The computation structure of a dealer type for one summary return type.</summary>
        public static DataSet GetComputationStructureSummary(this DatabaseInitializer template, DealerType DType, ReturnType SummaryType, ref WebtelException.WebtelException webexception)
        {
            // Both enums are compared as ints, so each is cast before binding.
            return Read("ComputationStructureSummary", "select * from ComputationStructureSummary where DealerType = ? and ReturnType = ?", ref webexception, (int)DType, (int)SummaryType);
        }

        public static DataSet GetDashBoardComputationStructure(this DatabaseInitializer template, ReturnType Rtype, ref WebtelException.WebtelException webexception)
        {
            return Read("DashBoardComputationStructure", "select * from DashBoardComputationStructure where ReturnType = ?", ref webexception, (int)Rtype);
        }

        public static DataSet GetReturnType(this DatabaseInitializer template, ref WebtelException.WebtelException webexception) { return ReadAll("ReturnType", ref webexception); }
        public static DataSet GetStateData(this DatabaseInitializer template, ref WebtelException.WebtelException webexception) { return ReadAll("StateMaster", ref webexception); }

        public static DataSet GetDocType(this DatabaseInitializer template, string CategoryId, ref WebtelException.WebtelException webexception)
        {
            // A null CategoryId is bound as empty text instead, so the query still gets a value
            // for its one marker.
            return Read("DocType", "select * from DocType where CategoryId = ?", ref webexception, CategoryId ?? string.Empty);
        }

        /// <summary>
        /// Each of these unfiltered reads returns the whole named table, with no filtering or
        /// sorting here.
        /// </summary>
        public static DataSet GetRegTypeData(this DatabaseInitializer template, ref WebtelException.WebtelException webexception) { return ReadAll("RegType", ref webexception); }
        public static DataSet GetBankMasterData(this DatabaseInitializer template, ref WebtelException.WebtelException webexception) { return ReadAll("BankMaster", ref webexception); }
        public static DataSet GetHSNlist(this DatabaseInitializer template, ref WebtelException.WebtelException webexception) { return ReadAll("HSNMaster", ref webexception); }
        public static DataSet GetHSNListWithRate(this DatabaseInitializer template, ref WebtelException.WebtelException webexception) { return ReadAll("HSNRate", ref webexception); }
        public static DataSet GetSACListWithRate(this DatabaseInitializer template, ref WebtelException.WebtelException webexception) { return ReadAll("SACRate", ref webexception); }
        public static DataSet GetGSTRNDates(this DatabaseInitializer template, ref WebtelException.WebtelException webexception) { return ReadAll("GSTRNDates", ref webexception); }
        public static DataSet GetUQCMasterData(this DatabaseInitializer template, ref WebtelException.WebtelException webexception) { return ReadAll("UQCMaster", ref webexception); }
        public static DataSet GetEwayUQCList(this DatabaseInitializer template, ref WebtelException.WebtelException webexception) { return ReadAll("EwayUQC", ref webexception); }
        public static DataSet GetExceptionHSN(this DatabaseInitializer template, ref WebtelException.WebtelException webexception) { return ReadAll("ExceptionHSN", ref webexception); }

        public static DataSet GetAuditRportTable(this DatabaseInitializer template, FormType objFormType, ref WebtelException.WebtelException webexception)
        {
            return Read("AuditReportTable", "select * from AuditReportTable where FormType = ?", ref webexception, (int)objFormType);
        }

        public static DataSet GetDisableCells(this DatabaseInitializer template, FormType objFormType, int TableId, ref WebtelException.WebtelException webexception)
        {
            // The markers bind FormType first, then TableId; swapping the arguments would swap the
            // filters.
            return Read("DisableCells", "select * from DisableCells where FormType = ? and TableId = ?", ref webexception, (int)objFormType, TableId);
        }

        public static DataSet TemplateUtility_DALC_GetJsonTemplate(this DatabaseInitializer template, FormType objFormType, int FinancialYear, ref WebtelException.WebtelException webexception)
        {
            // FinancialYear is compared with the Fyear column as given, with no conversion.
            return Read("JsonTemplate", "select * from JsonTemplate where FormType = ? and Fyear = ?", ref webexception, (int)objFormType, FinancialYear);
        }

        public static DataSet GetANX1SummaryView(this DatabaseInitializer template, DealerType DType, ReturnType SummaryType, ref WebtelException.WebtelException webexception)
        {
            // SummaryType binds to the SummaryType column here, whereas the structure-summary read
            // matches the same enum against ReturnType.
            return Read("ANX1SummaryView", "select * from ANX1SummaryView where DealerType = ? and SummaryType = ?", ref webexception, (int)DType, (int)SummaryType);
        }
    }
}
