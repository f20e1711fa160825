    /*
     * Loads registration data for one assessee and premise into a DataSet by one of two routes.
     * DALC_loadandcheck_registration_GetDataSet runs a named stored procedure through
     * MySqlProcedureRunner or SqlProcedureRunner, chosen by AppDatabasetype, and then gives the
     * first five result tables fixed names. DALC_loadandcheck_registration_GetData instead builds
     * sixteen SQL texts with the ids spliced in and passes them all to DataSetQuery.FillDataSet.
     * Both first point WebtelError at the caller's WebtelException, then catch and log errors in
     * their own steps and report status through it.
     */
    #region All required built in headers
    using System;
    using System.Collections.Generic;

    using System.Data;
    using System.Data.SqlClient;
    using MySql.Data.MySqlClient;

    using Oracle.ManagedDataAccess.Client;
    using WebtelException;
    using System.ServiceProcess;

    /* Custom Made Libraries */
    using GSTEntity;
    using GST.Resources;

    using GSTUtility;
    using Support;

    /* End of Custom Made Libraries */
    #endregion

    #region Namespace for Loading DataTables in Registration Form
    namespace GSTDALC
    {
        /// <summary>
        /// Summary description for loadandcheck_registration_DALC.
        /// </summary>
        public partial class loadandcheck_registration_DALC : BaseDALC
        {
            #region All Global Type Variables Declaration

            /// <summary>
            /// Replaced by a new dictionary on each GetData call. It maps key constants to full
            /// query text and keeps the last call's queries afterwards.
            /// </summary>
            private Dictionary<string, string> dictNonCachedQueries = null;

            #endregion

            #region Constructor For SqlServer Database Connection
            /// <summary>
            /// Initialises a new instance of the loadandcheck_registration_DALC
            /// </summary>
            /// <param name="obj_GSTApplicatationClass">Application object</param>
            public loadandcheck_registration_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass) { }
            #endregion

            #region DAL function for getting data in the form of dataset - using Stored procedure
            /// <summary>
            /// Total of 
            /// DataSet 
            /// </summary>
            ///  <param name="ProcName">ProcName as a Parameter</param>
            ///  <param name="AssesseeId">AssesseeId as a Parameter</param>
            /// <param name="PremiseId">PremiseId as a Parameter</param>
            /// <param name="webexception">Webtex exception handling</param>
            /// <returns>DataSet</returns>
            public DataSet DALC_loadandcheck_registration_GetDataSet(string ProcName, long AssesseeId, long PremiseId, ref WebtelException.WebtelException webexception)
            {
                // Status writes in the naming step go through WebtelError, so this points it at
                // the caller's object before anything runs.
                WebtelError = webexception;
                // Starts as an empty DataSet. If AppDatabasetype is neither MySQL nor SQL Server, this empty
                // set passes through to the naming step.
                DataSet ds = new DataSet();

                // The MySQL type selects the MySQL path and the SQL Server type the SQL Server one. No other
                // value runs a procedure.
                if (AppDatabasetype == DatabaseType.MySql)
                {
                    // Parameter names come from the LoadAndCheckRegistrationEntity constants, and
                    // the values are the raw long ids, the same for both databases.
                    List<MySqlParameter> param = new List<MySqlParameter>();

                    #region Parameter
                    /* Populating Parameters */
                    param.Add(new MySqlParameter(LoadAndCheckRegistrationEntity.CASSESSEEID, AssesseeId));
                    param.Add(new MySqlParameter(LoadAndCheckRegistrationEntity.CPREMISEID, PremiseId));
                    #endregion

                    // Replaces the empty DataSet with the runner's result. The runner receives
                    // webexception by ref, and any status it sets can be overwritten by the naming
                    // step below.
                    ds = MySqlProcedureRunner.GetDataSet(this, ProcName, param, ref webexception);
                }

                else if (AppDatabasetype == DatabaseType.MsSql)
                {
                    // The SQL Server branch sends the same assessee and premise ids as the
                    // MySQL branch.
                    List<SqlParameter> param = new List<SqlParameter>();
                    param.Add(new SqlParameter(LoadAndCheckRegistrationEntity.CASSESSEEID, AssesseeId));
                    param.Add(new SqlParameter(LoadAndCheckRegistrationEntity.CPREMISEID, PremiseId));

                    ds = SqlProcedureRunner.GetDataSet(this, ProcName, param, ref webexception);
                }
                #region For Naming Tables
                // Renaming needs at least five tables. Tables[i] throws IndexOutOfRangeException
                // when there is no table at i; the catch logs it, and tables already renamed keep
                // their names. Example: a result with three tables has tables 0 to 2 renamed, then
                // index 3 throws, the error is logged and the three-table set is returned.
                try
                {
                    // A null result from a runner skips renaming, yet the success status below is
                    // still set and null is returned.
                    if (ds != null)
                    {
                        if (ds.Tables[0] != null)
                        {
                            // The first four tables, in order, are named SHOWREGN, SHOWREGPREMNO,
                            // SHOWREGPREM and SHOWREGEMP, so code reading them by name relies on
                            // the procedure returning its results in that order.
                            ds.Tables[0].TableName = LoadAndCheckRegistrationEntity.SHOWREGN;
                        }
                        else
                        {
                            ActivityLogger.SetStatus(WebtelError, ErrorUtility.ERROR_CUSTOM_MESSAGE);
                        }
                        if (ds.Tables[1] != null)
                        {
                            ds.Tables[1].TableName = LoadAndCheckRegistrationEntity.SHOWREGPREMNO;
                        }
                        else
                        {
                            ActivityLogger.SetStatus(WebtelError, ErrorUtility.ERROR_CUSTOM_MESSAGE);
                        }
                        if (ds.Tables[2] != null)
                        {
                            ds.Tables[2].TableName = LoadAndCheckRegistrationEntity.SHOWREGPREM;
                        }
                        else
                        {
                            ActivityLogger.SetStatus(WebtelError, ErrorUtility.ERROR_CUSTOM_MESSAGE);
                        }
                        if (ds.Tables[3] != null)
                        {
                            ds.Tables[3].TableName = LoadAndCheckRegistrationEntity.SHOWREGEMP;
                        }
                        else
                        {
                            ActivityLogger.SetStatus(WebtelError, ErrorUtility.ERROR_CUSTOM_MESSAGE);
                        }
                        if (ds.Tables[4] != null)
                        {
                            // The fifth name comes from ProcedureLoadTableEntity, not
                            // LoadAndCheckRegistrationEntity like the other four.
                            ds.Tables[4].TableName = ProcedureLoadTableEntity.SHOWREGBUSTR;
                        }
                        else
                        {
                            ActivityLogger.SetStatus(WebtelError, ErrorUtility.ERROR_CUSTOM_MESSAGE);
                        }
                    }
                    // Reached only when nothing threw, so success here means either a null result
                    // or all five tables found and renamed.
                    ActivityLogger.SetStatus(WebtelError, ErrorUtility.SUCCESS_MESSAGE);
                }
                catch (Exception ex)
                {
                    ActivityLogger.SetStatus(WebtelError, ErrorUtility.ERROR_CUSTOM_MESSAGE);
                    ErrorLogger.Log(WebtelError, ExceptionFormatter.Format(ex));
                }
                #endregion

                // Returns an empty DataSet for an unrecognised database type, null if a runner
                // returned null, and otherwise the runner's result with whatever renaming
                // succeeded.
                return ds;
            }
            #endregion
            #region DAL function for getting data in the form of dataset - without Stored procedure
            /// <summary>
            /// Total of 
            /// DataSet 
            /// </summary>
            ///  <param name="AssesseeId">AssesseeId as a Parameter</param>
            /// <param name="PremiseId">PremiseId as a Parameter</param>
            /// <param name="webexception">Webtex exception handling</param>
            /// <returns>DataSet</returns>
            public DataSet DALC_loadandcheck_registration_GetData(long AssesseeId, long PremiseId, ref WebtelException.WebtelException webexception)
            {
                WebtelError = webexception;
                DataSet ds = new DataSet();
                // A new dictionary on every call, so the Add calls below never collide with keys
                // from a previous call.
                dictNonCachedQueries = new Dictionary<string, string>();
                try
                {
                    #region
                    // Each query is its fragments with the ids inserted as decimal text; for
                    // example, AssesseeId 42 gives SHOWREGN_1 + 42 + SHOWREGN_2. Dictionary.Add
                    // throws on a duplicate key, which skips FillDataSet and returns the empty
                    // DataSet.
                    dictNonCachedQueries.Add(LoadAndCheckRegistrationQueryEntity.KEY_SHOWREGN,
                      LoadAndCheckRegistrationQueryEntity.SHOWREGN_1 + AssesseeId +
                      LoadAndCheckRegistrationQueryEntity.SHOWREGN_2);
                    dictNonCachedQueries.Add(LoadAndCheckRegistrationQueryEntity.KEY_SHOWREGNPREMNO,
                     LoadAndCheckRegistrationQueryEntity.SHOWREGPREMNO_1 + AssesseeId +
                     LoadAndCheckRegistrationQueryEntity.SHOWREGPREMNO_2 + PremiseId +
                     LoadAndCheckRegistrationQueryEntity.SHOWREGPREMNO_3);
                    dictNonCachedQueries.Add(LoadAndCheckRegistrationQueryEntity.KEY_SHOWREGPREM,
                     LoadAndCheckRegistrationQueryEntity.SHOWREGPREM_1 + AssesseeId +
                     LoadAndCheckRegistrationQueryEntity.SHOWREGPREM_2 + PremiseId +
                     LoadAndCheckRegistrationQueryEntity.SHOWREGPREM_3);
                    dictNonCachedQueries.Add(LoadAndCheckRegistrationQueryEntity.KEY_SHOWREGEMP,
                     LoadAndCheckRegistrationQueryEntity.SHOWREGEMP_1 + AssesseeId +
                     LoadAndCheckRegistrationQueryEntity.SHOWREGEMP_2 + PremiseId +
                     LoadAndCheckRegistrationQueryEntity.SHOWREGEMP_3);
                    // This query takes the ids in the order assessee, premise, assessee, premise,
                    // assessee, so its six fragments must stay aligned with that order.
                    dictNonCachedQueries.Add(LoadAndCheckRegistrationQueryEntity.KEY_SHOWREGBUSTR,
                   LoadAndCheckRegistrationQueryEntity.SHOWREGBUSTR_1 + AssesseeId +
                   LoadAndCheckRegistrationQueryEntity.SHOWREGBUSTR_2 + PremiseId +
                   LoadAndCheckRegistrationQueryEntity.SHOWREGBUSTR_3 + AssesseeId +
                   LoadAndCheckRegistrationQueryEntity.SHOWREGBUSTR_4 + PremiseId +
                   LoadAndCheckRegistrationQueryEntity.SHOWREGBUSTR_5 + AssesseeId +
                   LoadAndCheckRegistrationQueryEntity.SHOWREGBUSTR_6);
                    // Here the order is assessee, premise, premise, assessee, unlike the
                    // assessee-then-premise pattern that most of the other queries follow.
                    dictNonCachedQueries.Add(LoadAndCheckRegistrationQueryEntity.KEY_SHOWREGN1,
                   LoadAndCheckRegistrationQueryEntity.SHOWREGN1_1 + AssesseeId +
                   LoadAndCheckRegistrationQueryEntity.SHOWREGN1_2 + PremiseId +
                   LoadAndCheckRegistrationQueryEntity.SHOWREGN1_3 + PremiseId +
                   LoadAndCheckRegistrationQueryEntity.SHOWREGN1_4 + AssesseeId +
                   LoadAndCheckRegistrationQueryEntity.SHOWREGN1_5);
                    // The remaining queries all follow the pattern fragment 1, AssesseeId,
                    // fragment 2, PremiseId, fragment 3.
                    dictNonCachedQueries.Add(LoadAndCheckRegistrationQueryEntity.KEY_SHOWREGON12,
                                                                LoadAndCheckRegistrationQueryEntity.SHOWREGON12_1 + AssesseeId +
                                                                LoadAndCheckRegistrationQueryEntity.SHOWREGON12_2 + PremiseId +
                                                                LoadAndCheckRegistrationQueryEntity.SHOWREGON12_3);
                    dictNonCachedQueries.Add(LoadAndCheckRegistrationQueryEntity.KEY_SHOWREGPREM1,
                                                               LoadAndCheckRegistrationQueryEntity.SHOWREGPREM1_1 + AssesseeId +
                                                               LoadAndCheckRegistrationQueryEntity.SHOWREGPREM1_2 + PremiseId +
                                                               LoadAndCheckRegistrationQueryEntity.SHOWREGPREM1_3);
                    dictNonCachedQueries.Add(LoadAndCheckRegistrationQueryEntity.KEY_SHOWREGSPILT1,
                                                               LoadAndCheckRegistrationQueryEntity.SHOWREGSPILT1_1 + AssesseeId +
                                                               LoadAndCheckRegistrationQueryEntity.SHOWREGSPILT1_2 + PremiseId +
                                                               LoadAndCheckRegistrationQueryEntity.SHOWREGSPILT1_3);
                    dictNonCachedQueries.Add(LoadAndCheckRegistrationQueryEntity.KEY_SHOWREGEMP1,
                                                              LoadAndCheckRegistrationQueryEntity.SHOWREGEMP1_1 + AssesseeId +
                                                              LoadAndCheckRegistrationQueryEntity.SHOWREGEMP1_2 + PremiseId +
                                                              LoadAndCheckRegistrationQueryEntity.SHOWREGEMP1_3);
                    dictNonCachedQueries.Add(LoadAndCheckRegistrationQueryEntity.KEY_SHOWREGBUSSTR1,
                                                              LoadAndCheckRegistrationQueryEntity.SHOWREGBUSSTR1_1 + AssesseeId +
                                                              LoadAndCheckRegistrationQueryEntity.SHOWREGBUSSTR1_2 + PremiseId +
                                                              LoadAndCheckRegistrationQueryEntity.SHOWREGBUSSTR1_3);
                    dictNonCachedQueries.Add(LoadAndCheckRegistrationQueryEntity.KEY_SHOWREG12,
                                                              LoadAndCheckRegistrationQueryEntity.SHOWREG12_1 + AssesseeId +
                                                              LoadAndCheckRegistrationQueryEntity.SHOWREG12_2 + PremiseId +
                                                              LoadAndCheckRegistrationQueryEntity.SHOWREG12_3);
                    dictNonCachedQueries.Add(LoadAndCheckRegistrationQueryEntity.KEY_SHOWREG13,
                                                              LoadAndCheckRegistrationQueryEntity.SHOWREG13_1 + AssesseeId +
                                                              LoadAndCheckRegistrationQueryEntity.SHOWREG13_2 + PremiseId +
                                                              LoadAndCheckRegistrationQueryEntity.SHOWREG13_3);
                    dictNonCachedQueries.Add(LoadAndCheckRegistrationQueryEntity.KEY_SHOWREG14,
                                                              LoadAndCheckRegistrationQueryEntity.SHOWREG14_1 + AssesseeId +
                                                              LoadAndCheckRegistrationQueryEntity.SHOWREG14_2 + PremiseId +
                                                              LoadAndCheckRegistrationQueryEntity.SHOWREG14_3);
                    dictNonCachedQueries.Add(LoadAndCheckRegistrationQueryEntity.KEY_SHOWREG15,
                                                              LoadAndCheckRegistrationQueryEntity.SHOWREG15_1 + AssesseeId +
                                                              LoadAndCheckRegistrationQueryEntity.SHOWREG15_2 + PremiseId +
                                                              LoadAndCheckRegistrationQueryEntity.SHOWREG15_3);
                    dictNonCachedQueries.Add(LoadAndCheckRegistrationQueryEntity.KEY_SHOWREG16,
                                                              LoadAndCheckRegistrationQueryEntity.SHOWREG16_1 + AssesseeId +
                                                              LoadAndCheckRegistrationQueryEntity.SHOWREG16_2 + PremiseId +
                                                              LoadAndCheckRegistrationQueryEntity.SHOWREG16_3);

                    #endregion
                    // FillDataSet receives the caller's webexception by ref. The success status on
                    // the next line is set whenever it returns without throwing, replacing any
                    // status it wrote.
                    ds = DataSetQuery.FillDataSet(this, dictNonCachedQueries, ref webexception);
                    ActivityLogger.SetStatus(WebtelError, ErrorUtility.SUCCESS_MESSAGE);
                }
                catch (Exception ex)
                {
                    // Any exception while building the queries or filling the set leaves ds as the
                    // empty DataSet created at the start, and that is what is returned.
                    ActivityLogger.SetStatus(WebtelError, ErrorUtility.ERROR_CUSTOM_MESSAGE);
                    ErrorLogger.Log(WebtelError, ExceptionFormatter.Format(ex));
                }
                return ds;
            }
            #endregion
        }
    }
    #endregion
