/*
 * Runs GST return stored procedures on either MySQL or SQL Server. It either returns their result
 * sets under fixed table names, or turns a status row or a batch of UPDATE statements into a
 * true/false outcome. The data-returning methods share one path: choose a branch from the
 * configured database type, build named parameters through _objDBLayer, call the matching layer's
 * GetDataSet, then rename the returned tables by position. Callers can then read the tables by
 * section name. Because names are given by position, the order in which each procedure emits its
 * result sets is part of the contract with this class. Caught exceptions are shown as "No Result
 * Found!" on BrasatiaError and logged through _objELog, and the method still returns its default
 * value.
 */
using BaseApp;
using GSTUtility;
using MySql.Data.MySqlClient;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace GSTDALC
{
    public partial class Print_GSTReport_DALC : BaseDALC
    {
        /// <summary>
        /// Only forwards the application object to BaseDALC and adds no state of its own, so an
        /// instance is ready as soon as it is built.
        /// </summary>
        public Print_GSTReport_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }

        /// <summary>
        /// Returns the result sets of the caller-named procedure for a single month of one assessee
        /// and premise, renamed as 23 GSTR-1 sections from b2b at index 0 to cdnura at index 22.
        /// Any procedure passed as ProcName must accept the seven parameters below and emit its
        /// tables in exactly that order. The DataSet is returned even when renaming stops part-way,
        /// so callers that look tables up by name should be ready for a missing name.
        /// </summary>
        public DataSet GSTR1JsonGenerate(int Fyear, int Month, String ProcName, string StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            // Starts as an empty set, not null. If AppDatabasetype matches neither branch, no
            // query runs, the rename step fails on Tables[0], and the catch reports "No Result
            // Found!" while this empty set is returned.
            DataSet _dsResult = new DataSet();
            // AppDatabasetype is compared as an int against enumAppDatabaseType. Only MYSQL and
            // MSSQL are handled; any other value skips the query entirely rather than raising an
            // error.
            if (AppDatabasetype == (int)enumAppDatabaseType.MYSQL)
            {
                // Parameter names carry the @ prefix and must match the procedure's own parameter
                // names. The two branches build the same names so one procedure signature serves
                // both engines.
                List<MySqlParameter> _objSqlParameterCollection = new List<MySqlParameter>();
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Month", Month));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Fyear", Fyear));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@StateCode", StateCode));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@AssesseeId", GSTAsseessId));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PremiseId", GSTPremiseId));
                // PartyMasterType and PartyLevel are not arguments of this method. They are read
                // from static values on ApplicationRegistration_DALC at call time, so two calls
                // with identical arguments can differ if those globals change in between.
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PartyMasterType", ApplicationRegistration_DALC.GlobalPartyMasterType));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PartyLevel", ApplicationRegistration_DALC.GlobalPartyLevel));
                // webexception is passed by reference to the layer and never inspected here. A
                // caller has to check it to tell a failed query apart from one that simply
                // returned no rows.
                _dsResult = _objMySQLDBLayer.GetDataSet(this, ProcName, _objSqlParameterCollection, ref webexception);
            }
            else if (AppDatabasetype == (int)enumAppDatabaseType.MSSQL)
            {
                // Mirrors the MySQL branch parameter for parameter with SqlParameter, so a
                // procedure written for either engine sees the same names and values.
                List<SqlParameter> _objSqlParameterCollection = new List<SqlParameter>();
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Month", Month));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Fyear", Fyear));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@StateCode", StateCode));
                // GSTAsseessId and GSTPremiseId are doubles, and SqlParameter infers its type from
                // the value it is given. The ids therefore reach SQL Server as floating-point
                // values, whereas the print methods further down pass long.
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@AssesseeId", GSTAsseessId));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PremiseId", GSTPremiseId));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PartyMasterType", ApplicationRegistration_DALC.GlobalPartyMasterType));

                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PartyLevel", ApplicationRegistration_DALC.GlobalPartyLevel));
                // The SQL Server layer gets the same arguments as the MySQL call: this instance,
                // the procedure name, the list and webexception.
                _dsResult = _objMSSQLDBLayer.GetDataSet(this, ProcName, _objSqlParameterCollection, ref webexception);
            }
            // Only renaming and messaging sit inside this try. An exception thrown while building
            // parameters or inside GetDataSet is outside it and reaches the caller unhandled by
            // this method.
            try
            {
                // A null result skips all renaming, yet the SearchSuccessfully message below is
                // still shown.
                if (_dsResult != null)
                {
                    int i = 0;

                    i = 0;
                    // DataTableCollection's int indexer throws IndexOutOfRangeException for an
                    // index past the last table instead of returning null. A result with, say, 10
                    // tables therefore names indexes 0 to 9, throws at 10, and lands in the catch
                    // with tables 0 to 9 renamed.
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2b";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    // hsnsum must be the second result set. Inserting a new result set anywhere in
                    // the procedure shifts every name from that point on by one.
                    i = 1;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "hsnsum";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 2;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2cl";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 3;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "exp";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 4;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "cdnr";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    // Paired names sit in adjacent slots: cdnr/cdnrchange at 4 and 5,
                    // cdnur/cdnurchange at 6 and 7, and b2bur/b2burchange at 8 and 9. Swapping a
                    // pair in the procedure silently swaps their names here.
                    i = 5;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "cdnrchange";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 6;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "cdnur";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 7;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "cdnurchange";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 8;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2bur";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 9;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2burchange";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 10;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "advol";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 11;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "adjust";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 12;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "atadj";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 13;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "exemp";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    // hsn at 14 is a different table from hsnsum at 1. Both names exist in the
                    // set, so a lookup must use the exact string.
                    i = 14;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "hsn";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 15;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "doccumentIssued";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    // "errors" is just another positional result set; nothing in this method reads
                    // it or reacts to its contents.
                    i = 16;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "errors";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 17;
                    // Indexes 17 to 22 carry b2ba, b2bura, b2clchange, expa, cdnra and cdnura.
                    // GSTR1ReconcileData stops after b2ba at 17, and GSTR1JsonGenerateNew uses a
                    // different layout from index 12 onward.
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2ba";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 18;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2bura";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 19;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2clchange";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 20;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "expa";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 21;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "cdnra";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 22;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "cdnura";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                }
                // Reached whenever renaming finishes without an exception. That includes a null
                // result and tables that took the else branch, so this message alone does not
                // prove data was found.
                PageBase.DisplayErrorMessage(this.BrasatiaError, APPMessage.SearchSuccessfully);
            }
            catch (Exception _Ex)
            {
                // Only runs when renaming throws, most often because the procedure returned fewer
                // than 23 tables. The user sees "No Result Found!" even though earlier tables may
                // hold rows.
                PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                // The stack trace, formatted by GSTUtilityDALC.GetStackTrace, is logged against
                // the same BrasatiaError object the message was shown on.
                this._objELog.WriteError(this.BrasatiaError, GSTUtilityDALC.GetStackTrace(_Ex));
            }
            // Returned in every case: fully renamed, partly renamed after an exception, the empty
            // starting set, or whatever GetDataSet produced.
            return _dsResult;

        }

        public DataSet GSTR1JsonGenerateQtrly(int Fyear, int Start_Month, int End_Month, String ProcName, string StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            if (AppDatabasetype == (int)enumAppDatabaseType.MYSQL)
            {
                List<MySqlParameter> _objSqlParameterCollection = new List<MySqlParameter>();
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Month", Start_Month));
                // @ToMonth is the only parameter this method adds to the GSTR1JsonGenerate set, so
                // a procedure shared between the two would need to accept it.
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@ToMonth", End_Month));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Fyear", Fyear));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@StateCode", StateCode));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@AssesseeId", GSTAsseessId));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PremiseId", GSTPremiseId));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PartyMasterType", ApplicationRegistration_DALC.GlobalPartyMasterType));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PartyLevel", ApplicationRegistration_DALC.GlobalPartyLevel));
                _dsResult = _objMySQLDBLayer.GetDataSet(this, ProcName, _objSqlParameterCollection, ref webexception);
            }
            else if (AppDatabasetype == (int)enumAppDatabaseType.MSSQL)
            {
                List<SqlParameter> _objSqlParameterCollection = new List<SqlParameter>();
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Month", Start_Month));
                // The SQL Server list gets @ToMonth in the same position as the MySQL list,
                // keeping the two branches in step.
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@ToMonth", End_Month));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Fyear", Fyear));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@StateCode", StateCode));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@AssesseeId", GSTAsseessId));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PremiseId", GSTPremiseId));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PartyMasterType", ApplicationRegistration_DALC.GlobalPartyMasterType));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PartyLevel", ApplicationRegistration_DALC.GlobalPartyLevel));
                _dsResult = _objMSSQLDBLayer.GetDataSet(this, ProcName, _objSqlParameterCollection, ref webexception);
            }
            try
            {
                if (_dsResult != null)
                {
                    int i = 0;

                    i = 0;
                    // The renaming below is a copy of the monthly method's. If one layout changes,
                    // the other has to change with it for procedures that feed both.
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2b";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 1;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "hsnsum";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 2;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2cl";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 3;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "exp";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 4;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "cdnr";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 5;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "cdnrchange";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 6;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "cdnur";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 7;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "cdnurchange";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 8;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2bur";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 9;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2burchange";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 10;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "advol";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 11;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "adjust";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 12;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "atadj";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 13;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "exemp";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 14;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "hsn";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 15;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "doccumentIssued";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 16;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "errors";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 17;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2ba";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 18;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2bura";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 19;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2clchange";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 20;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "expa";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 21;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "cdnra";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 22;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "cdnura";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                }
                // As in the monthly version, this message is shown even when the result was null.
                PageBase.DisplayErrorMessage(this.BrasatiaError, APPMessage.SearchSuccessfully);
            }
            catch (Exception _Ex)
            {
                // A short result set triggers this message after some tables were already renamed.
                // The returned set is still usable by position.
                PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                this._objELog.WriteError(this.BrasatiaError, GSTUtilityDALC.GetStackTrace(_Ex));
            }
            // Returned regardless of the outcome, exactly as in the monthly method.
            return _dsResult;

        }
        /// <summary>
        /// Sends the same seven single-month parameters as GSTR1JsonGenerate but expects only 12
        /// result sets, each named with a Deleted suffix, from b2bDeleted at 0 to adjustDeleted at
        /// 11. The suffix keeps these names distinct from those of the normal GSTR-1 set.
        /// </summary>
        public DataSet GSTR1DeletedJsonGenerate(int Fyear, int Month, String ProcName, string StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            if (AppDatabasetype == (int)enumAppDatabaseType.MYSQL)
            {
                List<MySqlParameter> _objSqlParameterCollection = new List<MySqlParameter>();
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Month", Month));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Fyear", Fyear));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@StateCode", StateCode));
                // The ids are doubles here too, so on SQL Server they are sent with a
                // floating-point inferred type.
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@AssesseeId", GSTAsseessId));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PremiseId", GSTPremiseId));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PartyMasterType", ApplicationRegistration_DALC.GlobalPartyMasterType));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PartyLevel", ApplicationRegistration_DALC.GlobalPartyLevel));
                _dsResult = _objMySQLDBLayer.GetDataSet(this, ProcName, _objSqlParameterCollection, ref webexception);
            }
            else if (AppDatabasetype == (int)enumAppDatabaseType.MSSQL)
            {
                List<SqlParameter> _objSqlParameterCollection = new List<SqlParameter>();
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Month", Month));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Fyear", Fyear));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@StateCode", StateCode));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@AssesseeId", GSTAsseessId));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PremiseId", GSTPremiseId));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PartyMasterType", ApplicationRegistration_DALC.GlobalPartyMasterType));

                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PartyLevel", ApplicationRegistration_DALC.GlobalPartyLevel));
                // Same GetDataSet call shape as the other data methods; only the procedure name
                // and the expected table count differ.
                _dsResult = _objMSSQLDBLayer.GetDataSet(this, ProcName, _objSqlParameterCollection, ref webexception);
            }
            try
            {
                if (_dsResult != null)
                {
                    int i = 0;

                    i = 0;
                    // Index 0 is b2bDeleted. The order of the first twelve slots follows the
                    // GSTR1JsonGenerate layout with the suffix added.
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2bDeleted";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 1;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "hsnsumDeleted";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 2;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2clDeleted";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 3;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "expDeleted";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 4;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "cdnrDeleted";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 5;
                    // cdnrchangeDeleted at 5 keeps the same pairing as cdnr/cdnrchange in the
                    // normal set.
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "cdnrchangeDeleted";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 6;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "cdnurDeleted";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 7;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "cdnurchangeDeleted";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 8;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2burDeleted";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 9;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2burchangeDeleted";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 10;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "advolDeleted";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 11;
                    // adjustDeleted at 11 is the last expected slot. A procedure that returns
                    // extra tables leaves them with their default names, and no exception is
                    // raised.
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "adjustDeleted";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                }
                // Shown after renaming completes, with the same meaning as in the other data
                // methods.
                PageBase.DisplayErrorMessage(this.BrasatiaError, APPMessage.SearchSuccessfully);
            }
            catch (Exception _Ex)
            {
                PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                this._objELog.WriteError(this.BrasatiaError, GSTUtilityDALC.GetStackTrace(_Ex));
            }
            // Returned whatever happened above.
            return _dsResult;

        }

        /// <summary>
        /// Runs a report procedure for one month and names 11 tables in upper case, in an order
        /// unlike the JSON methods: CDNR at 0, B2CL at 1, B2CS at 2, EXP, AT, ATADJ, B2BA, B2B at
        /// 7, B2BURA, B2BUR and CDNRA at 10. Only five parameters are sent, without PartyMasterType
        /// or PartyLevel, and the ids arrive as long rather than double.
        /// </summary>
        public DataSet GetDataPrint_GSTReport_GetDataSet_ByUSPName(int Fyear, int Month, String ProcName, string StateCode, long AssesseeId, long PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            if (AppDatabasetype == (int)enumAppDatabaseType.MYSQL)
            {
                List<MySqlParameter> _objSqlParameterCollection = new List<MySqlParameter>();
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Month", Month));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Fyear", Fyear));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@StateCode", StateCode));
                // AssesseeId is a long, so the inferred parameter type is a 64-bit integer, unlike
                // the double used by the JSON methods.
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@AssesseeId", AssesseeId));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PremiseId", PremiseId));
                _dsResult = _objMySQLDBLayer.GetDataSet(this, ProcName, _objSqlParameterCollection, ref webexception);
            }
            else if (AppDatabasetype == (int)enumAppDatabaseType.MSSQL)
            {
                List<SqlParameter> _objSqlParameterCollection = new List<SqlParameter>();
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Month", Month));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Fyear", Fyear));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@StateCode", StateCode));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@AssesseeId", AssesseeId));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PremiseId", PremiseId));
                // The SQL Server call uses the same five parameters as the MySQL one.
                _dsResult = _objMSSQLDBLayer.GetDataSet(this, ProcName, _objSqlParameterCollection, ref webexception);
            }

            // As elsewhere, only the renaming is guarded. A failure inside GetDataSet is not
            // caught by this try.
            try
            {
                if (_dsResult != null)
                {
                    // Indexes are literals here instead of a reused counter. The effect is the
                    // same: result-set order in the procedure decides which table receives which
                    // name.
                    if (_dsResult.Tables[0] != null)
                        _dsResult.Tables[0].TableName = "CDNR";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    if (_dsResult.Tables[1] != null)
                        _dsResult.Tables[1].TableName = "B2CL";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    if (_dsResult.Tables[2] != null)
                        _dsResult.Tables[2].TableName = "B2CS";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    if (_dsResult.Tables[3] != null)
                        _dsResult.Tables[3].TableName = "EXP";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    // "AT" and "ATADJ" are upper case here. Name lookups on a DataSet are
                    // case-sensitive only when the set holds names that differ just by case, so
                    // callers should still match this spelling.
                    if (_dsResult.Tables[4] != null)
                        _dsResult.Tables[4].TableName = "AT";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    if (_dsResult.Tables[5] != null)
                        _dsResult.Tables[5].TableName = "ATADJ";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    if (_dsResult.Tables[6] != null)
                        _dsResult.Tables[6].TableName = "B2BA";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    // B2B comes after B2BA in this layout, the reverse of the JSON methods, which
                    // put b2b first.
                    if (_dsResult.Tables[7] != null)
                        _dsResult.Tables[7].TableName = "B2B";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    if (_dsResult.Tables[8] != null)
                        _dsResult.Tables[8].TableName = "B2BURA";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    if (_dsResult.Tables[9] != null)
                        _dsResult.Tables[9].TableName = "B2BUR";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    // CDNRA at 10 is the last name. With fewer than 11 tables the indexer throws
                    // before reaching it and the catch below runs.
                    if (_dsResult.Tables[10] != null)
                        _dsResult.Tables[10].TableName = "CDNRA";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                }
                // Shown once renaming finishes, even when the result was null.
                PageBase.DisplayErrorMessage(this.BrasatiaError, APPMessage.SearchSuccessfully);
            }
            catch (Exception _Ex)
            {
                PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                this._objELog.WriteError(this.BrasatiaError, GSTUtilityDALC.GetStackTrace(_Ex));
            }

            // Returned in every case, including the partly renamed set after an exception.
            return _dsResult;
        }

        public DataSet GetDataPrint_GSTReport_GetDataSet_ByUSPNameQutertly(int Fyear, int Month, Int32 args_month1, String ProcName, string StateCode, long AssesseeId, long PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            if (AppDatabasetype == (int)enumAppDatabaseType.MYSQL)
            {
                List<MySqlParameter> _objSqlParameterCollection = new List<MySqlParameter>();
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Month", Month));
                // args_month1 is an Int32 and is added as @ToMonth. No check here ties it to Month
                // or to a quarter boundary.
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@ToMonth", args_month1));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Fyear", Fyear));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@StateCode", StateCode));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@AssesseeId", AssesseeId));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PremiseId", PremiseId));
                _dsResult = _objMySQLDBLayer.GetDataSet(this, ProcName, _objSqlParameterCollection, ref webexception);
            }
            else if (AppDatabasetype == (int)enumAppDatabaseType.MSSQL)
            {
                List<SqlParameter> _objSqlParameterCollection = new List<SqlParameter>();
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Month", Month));
                // @ToMonth is added second in both branches, directly after @Month.
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@ToMonth", args_month1));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Fyear", Fyear));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@StateCode", StateCode));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@AssesseeId", AssesseeId));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PremiseId", PremiseId));
                _dsResult = _objMSSQLDBLayer.GetDataSet(this, ProcName, _objSqlParameterCollection, ref webexception);
            }

            try
            {
                if (_dsResult != null)
                {
                    // Same literal-index renaming as GetDataPrint_GSTReport_GetDataSet_ByUSPName;
                    // the two layouts have to stay identical for callers that handle either
                    // result.
                    if (_dsResult.Tables[0] != null)
                        _dsResult.Tables[0].TableName = "CDNR";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    if (_dsResult.Tables[1] != null)
                        _dsResult.Tables[1].TableName = "B2CL";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    if (_dsResult.Tables[2] != null)
                        _dsResult.Tables[2].TableName = "B2CS";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    if (_dsResult.Tables[3] != null)
                        _dsResult.Tables[3].TableName = "EXP";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    if (_dsResult.Tables[4] != null)
                        _dsResult.Tables[4].TableName = "AT";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    if (_dsResult.Tables[5] != null)
                        _dsResult.Tables[5].TableName = "ATADJ";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    if (_dsResult.Tables[6] != null)
                        _dsResult.Tables[6].TableName = "B2BA";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    // B2B again sits at 7, after B2BA.
                    if (_dsResult.Tables[7] != null)
                        _dsResult.Tables[7].TableName = "B2B";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    if (_dsResult.Tables[8] != null)
                        _dsResult.Tables[8].TableName = "B2BURA";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    if (_dsResult.Tables[9] != null)
                        _dsResult.Tables[9].TableName = "B2BUR";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    if (_dsResult.Tables[10] != null)
                        _dsResult.Tables[10].TableName = "CDNRA";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                }
                // As in the monthly report method, shown even when _dsResult is null.
                PageBase.DisplayErrorMessage(this.BrasatiaError, APPMessage.SearchSuccessfully);
            }
            catch (Exception _Ex)
            {
                PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                this._objELog.WriteError(this.BrasatiaError, GSTUtilityDALC.GetStackTrace(_Ex));
            }

            // Returned whatever the outcome.
            return _dsResult;
        }

        public DataSet GSTR1FileJson(int Fyear, int Month, String ProcName, string StateCode, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            try
            {
                // The branch follows the static ApplicationRegistration_DALC.ApplicationDatatype,
                // cast to int, rather than the AppDatabasetype value the rest of this class reads.
                if ((int)ApplicationRegistration_DALC.ApplicationDatatype == (int)enumAppDatabaseType.MYSQL)
                {
                    List<MySqlParameter> _objSqlParameterCollection = new List<MySqlParameter>();
                    // No @StateCode is passed even though StateCode is an argument; the value
                    // given by the caller is not used by this method.
                    this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Month", Month));
                    this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Fyear", Fyear));
                    _dsResult = _objMySQLDBLayer.GetDataSet(this, ProcName, _objSqlParameterCollection, ref webexception);
                }
                else if ((int)ApplicationRegistration_DALC.ApplicationDatatype == (int)enumAppDatabaseType.MSSQL)
                {
                    List<SqlParameter> _objSqlParameterCollection = new List<SqlParameter>();
                    this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Month", Month));
                    this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Fyear", Fyear));
                    _dsResult = _objMSSQLDBLayer.GetDataSet(this, ProcName, _objSqlParameterCollection, ref webexception);
                }
                // Reached even if neither database branch ran. In that case the empty starting set
                // makes Tables[0] throw, and the catch reports "No Result Found!".
                if (_dsResult != null)
                {
                    int i = 0;

                    // The names here differ in both case and order from GSTR1JsonGenerate: HSN is
                    // second and B2CS is third, a slot the JSON layout does not have at all.
                    i = 0;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "B2B";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                    i = 1;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "HSN";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                    i = 2;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "B2CS";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                    i = 3;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "B2CL";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                    i = 4;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "CDNR";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                    i = 5;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "CDNUR";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                    i = 6;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "EXP";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                    i = 7;
                    // AT at 7 is the last name assigned; any further tables keep their default
                    // names.
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "AT";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                }
                // Shown only when the query and the renaming both completed without an exception,
                // because here both are inside the try.
                PageBase.DisplayErrorMessage(this.BrasatiaError, APPMessage.SearchSuccessfully);
            }
            catch (Exception _Ex)
            {
                // Unlike the other data methods, this message also covers a failure while running
                // the procedure itself.
                PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                this._objELog.WriteError(this.BrasatiaError, GSTUtilityDALC.GetStackTrace(_Ex));
            }
            // Returned whatever the outcome.
            return _dsResult;
        }

        /// <summary>
        /// Marks every GSTR-1 row of one transaction as filed and records its error flag, by
        /// running ten literal UPDATE statements through _objDBLayer.ExecuteNonQuery. Header tables
        /// (b2b, cdnr, cdnur, exp, hsn, b2cl) get both IsFiled and IsError; item tables get only
        /// IsFiled. The return value is whatever ExecuteNonQuery reports for the batch, and false
        /// when an exception is caught.
        /// </summary>
        public bool UpdateIsFiled(string TxnID, int IsFiled, int IsError, ref BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            List<string> sqlCommands = new List<string>();
            // A null TxnID becomes an empty string, and each single quote is doubled so the id
            // stays inside its SQL string literal: AB'C becomes AB''C and the clause reads WHERE
            // TxnID = 'AB''C'.
            string escapedTxnID = (TxnID ?? string.Empty).Replace("'", "''");
            try
            {
                // IsFiled and IsError are ints written inside quotes, so IsFiled 1 and IsError 0
                // produce SET IsFiled = '1', IsError = '0'. The character between TxnID and = in
                // the literal is a tab, which SQL treats as ordinary whitespace.
                sqlCommands.Add(string.Concat("UPDATE tb_gstr1_b2b SET IsFiled = '", IsFiled, "', IsError = '", IsError, "' WHERE TxnID	= '", escapedTxnID, "'"));
                // Item tables receive only IsFiled. Their error state is not touched by this call.
                sqlCommands.Add(string.Concat("UPDATE tb_gstr1_b2b_item SET IsFiled = '", IsFiled, "' WHERE TxnID	= '", escapedTxnID, "'"));
                sqlCommands.Add(string.Concat("UPDATE tb_gstr1_cdnr SET IsFiled = '", IsFiled, "', IsError = '", IsError, "' WHERE TxnID	= '", escapedTxnID, "'"));
                sqlCommands.Add(string.Concat("UPDATE tb_gstr1_cdnr_item SET IsFiled = '", IsFiled, "' WHERE TxnID	= '", escapedTxnID, "'"));
                sqlCommands.Add(string.Concat("UPDATE tb_gstr1_cdnur SET IsFiled = '", IsFiled, "', IsError = '", IsError, "' WHERE TxnID	= '", escapedTxnID, "'"));
                // This item table is named tb_gstr1_cdnur_items, with a trailing s, unlike the
                // _item tables around it. Any rename on the database side has to match this exact
                // name.
                sqlCommands.Add(string.Concat("UPDATE tb_gstr1_cdnur_items SET IsFiled = '", IsFiled, "' WHERE TxnID	= '", escapedTxnID, "'"));
                sqlCommands.Add(string.Concat("UPDATE tb_gstr1_exp SET IsFiled = '", IsFiled, "', IsError = '", IsError, "' WHERE TxnID	= '", escapedTxnID, "'"));
                sqlCommands.Add(string.Concat("UPDATE tb_gstr1_exp_item SET IsFiled = '", IsFiled, "' WHERE TxnID	= '", escapedTxnID, "'"));
                // hsn has no item table in this list, so only the header row is updated.
                sqlCommands.Add(string.Concat("UPDATE tb_gstr1_hsn SET IsFiled = '", IsFiled, "', IsError = '", IsError, "' WHERE TxnID	= '", escapedTxnID, "'"));
                // b2cl is updated at header level only; no b2cl item statement is included.
                sqlCommands.Add(string.Concat("UPDATE tb_gstr1_b2cl SET IsFiled = '", IsFiled, "', IsError = '", IsError, "' WHERE TxnID	= '", escapedTxnID, "'"));

                // The list is handed over as a whole. Statements are built in the order above, and
                // how the layer runs them, whether one by one or as a unit, is decided inside
                // ExecuteNonQuery.
                result = this._objDBLayer.ExecuteNonQuery(sqlCommands, ref webexception);

                // Shown even when ExecuteNonQuery returned false, so the message alone does not
                // confirm the update took effect.
                PageBase.DisplayErrorMessage(this.BrasatiaError, APPMessage.SearchSuccessfully);
            }
            catch (Exception _Ex)
            {
                // Any exception thrown while building the strings or running the batch ends here,
                // and result stays false.
                PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                this._objELog.WriteError(this.BrasatiaError, GSTUtilityDALC.GetStackTrace(_Ex));
            }
            // true only if ExecuteNonQuery returned true and nothing threw.
            return result;
        }

        /// <summary>
        /// Runs the named procedure for one month of one assessee and premise and returns a flag
        /// read from the procedure's output. The method reads column IsError of the first row of
        /// the first table and converts it with _objFieldValue.StringToBool, passing
        /// enumKeyValue.One; that converted value becomes the return value. No StateCode or
        /// PartyLevel is sent.
        /// </summary>
        public bool UpdatePartyInfoGSTR1_ByUSPName(int Fyear, int Month,
           string ProcName, double AssesseeId, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            bool success = false;
            DataSet _dsResult = new DataSet();
            if (AppDatabasetype == (int)enumAppDatabaseType.MYSQL)
            {
                List<MySqlParameter> _objSqlParameterCollection = new List<MySqlParameter>();
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Month", Month));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Fyear", Fyear));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@AssesseeId", AssesseeId));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PremiseId", PremiseId));
                // PartyMasterType is the only global value sent here; PartyLevel, used by the JSON
                // methods, is not passed.
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PartyMasterType", ApplicationRegistration_DALC.GlobalPartyMasterType));

                // The whole DataSet is fetched even though only one cell of it is read below.
                _dsResult = _objMySQLDBLayer.GetDataSet(this, ProcName, _objSqlParameterCollection, ref webexception);
            }
            else if (AppDatabasetype == (int)enumAppDatabaseType.MSSQL)
            {
                List<SqlParameter> _objSqlParameterCollection = new List<SqlParameter>();
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Month", Month));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Fyear", Fyear));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@AssesseeId", AssesseeId));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PremiseId", PremiseId));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PartyMasterType", ApplicationRegistration_DALC.GlobalPartyMasterType));

                _dsResult = _objMSSQLDBLayer.GetDataSet(this, ProcName, _objSqlParameterCollection, ref webexception);
            }
            try
            {
                // A null result leaves success false and still shows SearchSuccessfully.
                if (_dsResult != null)
                {
                    // GetTableFromDataSet is called twice, once to test and once to read. If the
                    // first table has no rows, Rows[0] throws IndexOutOfRangeException, the catch
                    // runs, and the method returns false.
                    if (this._objDBLayer.GetTableFromDataSet(_dsResult, 0) != null)
                        success = this._objFieldValue.StringToBool(this._objFieldValue.FieldValue(this._objDBLayer.GetTableFromDataSet(_dsResult, 0).Rows[0]["IsError"]), (int)enumKeyValue.One);
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                }
                // Shown whenever no exception occurred, whatever value success ended up with.
                PageBase.DisplayErrorMessage(this.BrasatiaError, APPMessage.SearchSuccessfully);
            }
            catch (Exception _Ex)
            {
                PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                this._objELog.WriteError(this.BrasatiaError, GSTUtilityDALC.GetStackTrace(_Ex));
            }


            // false unless the IsError cell was read and StringToBool turned it into true.
            return success;
        }

        public bool UpdatePartyInfoGSTR1_ByUSPNameQtr(int Fyear, int Month, int Month1,
            string ProcName, double AssesseeId, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            bool success = false;
            DataSet _dsResult = new DataSet();
            if (AppDatabasetype == (int)enumAppDatabaseType.MYSQL)
            {
                List<MySqlParameter> _objSqlParameterCollection = new List<MySqlParameter>();
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Month", Month));
                // @ToMonth is added right after @Month in both branches; nothing here checks that
                // Month1 is not earlier than Month.
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@ToMonth", Month1));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Fyear", Fyear));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@AssesseeId", AssesseeId));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PremiseId", PremiseId));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PartyMasterType", ApplicationRegistration_DALC.GlobalPartyMasterType));

                _dsResult = _objMySQLDBLayer.GetDataSet(this, ProcName, _objSqlParameterCollection, ref webexception);
            }
            else if (AppDatabasetype == (int)enumAppDatabaseType.MSSQL)
            {
                List<SqlParameter> _objSqlParameterCollection = new List<SqlParameter>();
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Month", Month));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@ToMonth", Month1));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Fyear", Fyear));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@AssesseeId", AssesseeId));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PremiseId", PremiseId));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PartyMasterType", ApplicationRegistration_DALC.GlobalPartyMasterType));

                _dsResult = _objMSSQLDBLayer.GetDataSet(this, ProcName, _objSqlParameterCollection, ref webexception);
            }
            try
            {
                if (_dsResult != null)
                {
                    // Same single-cell read as the monthly version. An empty first table throws on
                    // Rows[0], and the method returns false through the catch.
                    if (this._objDBLayer.GetTableFromDataSet(_dsResult, 0) != null)
                        success = this._objFieldValue.StringToBool(this._objFieldValue.FieldValue(this._objDBLayer.GetTableFromDataSet(_dsResult, 0).Rows[0]["IsError"]), (int)enumKeyValue.One);
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                }
                PageBase.DisplayErrorMessage(this.BrasatiaError, APPMessage.SearchSuccessfully);
            }
            catch (Exception _Ex)
            {
                PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                this._objELog.WriteError(this.BrasatiaError, GSTUtilityDALC.GetStackTrace(_Ex));
            }

            // false on a null result, on an empty first table, on an exception, or when the
            // converted IsError value is false.
            return success;
        }

        /// <summary>
        /// GSTR-2 counterpart of UpdateIsFiled, covering eleven tables: b2b, b2bur, imp_g, imp_s,
        /// hsn and cdnr headers get IsFiled and IsError, and their item tables get IsFiled only.
        /// The transaction id is escaped the same way, so O'Neil becomes O''Neil inside the
        /// literal.
        /// </summary>
        public bool UpdateGSTR2IsFiled(string TxnID, int IsFiled, int IsError, ref BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            List<string> sqlCommands = new List<string>();
            // Same null-to-empty handling and quote doubling as the GSTR-1 version; an empty id
            // matches only rows whose TxnID is an empty string.
            string escapedTxnID = (TxnID ?? string.Empty).Replace("'", "''");
            try
            {
                // Each header statement sets both flags, for example SET IsFiled = '1', IsError =
                // '0' WHERE TxnID = 'T1' when IsFiled is 1, IsError is 0 and TxnID is T1.
                sqlCommands.Add(string.Concat("UPDATE tb_gstr2_b2b SET IsFiled = '", IsFiled, "', IsError = '", IsError, "' WHERE TxnID	= '", escapedTxnID, "'"));
                sqlCommands.Add(string.Concat("UPDATE tb_gstr2_b2b_item SET IsFiled = '", IsFiled, "' WHERE TxnID	= '", escapedTxnID, "'"));
                sqlCommands.Add(string.Concat("UPDATE tb_gstr2_b2bur SET IsFiled = '", IsFiled, "', IsError = '", IsError, "' WHERE TxnID	= '", escapedTxnID, "'"));
                sqlCommands.Add(string.Concat("UPDATE tb_gstr2_b2bur_item SET IsFiled = '", IsFiled, "' WHERE TxnID	= '", escapedTxnID, "'"));
                sqlCommands.Add(string.Concat("UPDATE tb_gstr2_imp_g SET IsFiled = '", IsFiled, "', IsError = '", IsError, "' WHERE TxnID	= '", escapedTxnID, "'"));
                sqlCommands.Add(string.Concat("UPDATE tb_gstr2_imp_g_item SET IsFiled = '", IsFiled, "' WHERE TxnID	= '", escapedTxnID, "'"));
                sqlCommands.Add(string.Concat("UPDATE tb_gstr2_imp_s SET IsFiled = '", IsFiled, "', IsError = '", IsError, "' WHERE TxnID	= '", escapedTxnID, "'"));
                sqlCommands.Add(string.Concat("UPDATE tb_gstr2_imp_s_item SET IsFiled = '", IsFiled, "' WHERE TxnID	= '", escapedTxnID, "'"));
                // tb_gstr2_hsn has no item table in this list, so only its header row changes.
                sqlCommands.Add(string.Concat("UPDATE tb_gstr2_hsn SET IsFiled = '", IsFiled, "', IsError = '", IsError, "' WHERE TxnID	= '", escapedTxnID, "'"));
                sqlCommands.Add(string.Concat("UPDATE tb_gstr2_cdnr SET IsFiled = '", IsFiled, "', IsError = '", IsError, "' WHERE TxnID	= '", escapedTxnID, "'"));
                sqlCommands.Add(string.Concat("UPDATE tb_gstr2_cdnr_item SET IsFiled = '", IsFiled, "' WHERE TxnID	= '", escapedTxnID, "'"));

                // The eleven statements are handed to the layer together; the boolean it returns
                // becomes the method's result.
                result = this._objDBLayer.ExecuteNonQuery(sqlCommands, ref webexception);

                // Shown even if the batch reported false.
                PageBase.DisplayErrorMessage(this.BrasatiaError, APPMessage.SearchSuccessfully);
            }
            catch (Exception _Ex)
            {
                PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                this._objELog.WriteError(this.BrasatiaError, GSTUtilityDALC.GetStackTrace(_Ex));
            }
            // false whenever an exception was caught, because result is assigned only on the
            // success path.
            return result;
        }

        /// <summary>
        /// GSTR-4 counterpart of UpdateIsFiled with five statements: b2b, imp and hsn headers set
        /// IsFiled and IsError, and the b2b and imp item tables set IsFiled only. Escaping of the
        /// transaction id matches the other two IsFiled methods.
        /// </summary>
        public bool UpdateGSTR4IsFiled(string TxnID, int IsFiled, int IsError, ref BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            List<string> sqlCommands = new List<string>();
            // Quotes in TxnID are doubled and null becomes an empty string before the id is
            // spliced into each statement.
            string escapedTxnID = (TxnID ?? string.Empty).Replace("'", "''");
            try
            {
                sqlCommands.Add(string.Concat("UPDATE tb_gstr4_b2b SET IsFiled = '", IsFiled, "', IsError = '", IsError, "' WHERE TxnID	= '", escapedTxnID, "'"));
                sqlCommands.Add(string.Concat("UPDATE tb_gstr4_b2b_item SET IsFiled = '", IsFiled, "' WHERE TxnID	= '", escapedTxnID, "'"));
                sqlCommands.Add(string.Concat("UPDATE tb_gstr4_imp SET IsFiled = '", IsFiled, "', IsError = '", IsError, "' WHERE TxnID	= '", escapedTxnID, "'"));
                sqlCommands.Add(string.Concat("UPDATE tb_gstr4_imp_item SET IsFiled = '", IsFiled, "' WHERE TxnID	= '", escapedTxnID, "'"));
                // hsn is updated at header level only, as in the other IsFiled methods.
                sqlCommands.Add(string.Concat("UPDATE tb_gstr4_hsn SET IsFiled = '", IsFiled, "', IsError = '", IsError, "' WHERE TxnID	= '", escapedTxnID, "'"));

                // The result is the layer's verdict on the five-statement batch.
                result = this._objDBLayer.ExecuteNonQuery(sqlCommands, ref webexception);

                PageBase.DisplayErrorMessage(this.BrasatiaError, APPMessage.SearchSuccessfully);
            }
            catch (Exception _Ex)
            {
                PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                this._objELog.WriteError(this.BrasatiaError, GSTUtilityDALC.GetStackTrace(_Ex));
            }
            // false unless ExecuteNonQuery returned true without throwing.
            return result;
        }

        /// <summary>
        /// Sends the same seven single-month parameters as GSTR1JsonGenerate and names the first 18
        /// result sets with the same names, from b2b at 0 to b2ba at 17. The later names used by
        /// GSTR1JsonGenerate (b2bura to cdnura) are not assigned. A procedure returning more than
        /// 18 tables leaves the extra ones with default names, and no exception is raised.
        /// </summary>
        public DataSet GSTR1ReconcileData(int Fyear, int Month, String ProcName, string StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            if (AppDatabasetype == (int)enumAppDatabaseType.MYSQL)
            {
                List<MySqlParameter> _objSqlParameterCollection = new List<MySqlParameter>();
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Month", Month));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Fyear", Fyear));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@StateCode", StateCode));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@AssesseeId", GSTAsseessId));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PremiseId", GSTPremiseId));
                // The two global party values are sent here just as in GSTR1JsonGenerate, so both
                // methods can share a procedure signature.
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PartyMasterType", ApplicationRegistration_DALC.GlobalPartyMasterType));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PartyLevel", ApplicationRegistration_DALC.GlobalPartyLevel));
                _dsResult = _objMySQLDBLayer.GetDataSet(this, ProcName, _objSqlParameterCollection, ref webexception);
            }
            else if (AppDatabasetype == (int)enumAppDatabaseType.MSSQL)
            {
                List<SqlParameter> _objSqlParameterCollection = new List<SqlParameter>();
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Month", Month));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Fyear", Fyear));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@StateCode", StateCode));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@AssesseeId", GSTAsseessId));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PremiseId", GSTPremiseId));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PartyMasterType", ApplicationRegistration_DALC.GlobalPartyMasterType));

                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PartyLevel", ApplicationRegistration_DALC.GlobalPartyLevel));
                // Same call shape as the other data methods; only the number of names applied
                // afterwards differs.
                _dsResult = _objMSSQLDBLayer.GetDataSet(this, ProcName, _objSqlParameterCollection, ref webexception);
            }
            try
            {
                if (_dsResult != null)
                {
                    int i = 0;

                    i = 0;
                    // Indexes 0 to 17 here match GSTR1JsonGenerate one for one, so a reconcile
                    // procedure must keep that order.
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2b";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 1;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "hsnsum";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 2;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2cl";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 3;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "exp";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 4;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "cdnr";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 5;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "cdnrchange";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 6;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "cdnur";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 7;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "cdnurchange";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 8;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2bur";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 9;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2burchange";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 10;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "advol";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 11;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "adjust";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 12;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "atadj";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 13;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "exemp";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 14;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "hsn";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 15;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "doccumentIssued";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 16;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "errors";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 17;
                    // b2ba at 17 is the last name expected. A procedure returning 17 or fewer
                    // tables throws here, or earlier, and reaches the catch.
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2ba";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                }
                // Shown after renaming completes, including when _dsResult was null.
                PageBase.DisplayErrorMessage(this.BrasatiaError, APPMessage.SearchSuccessfully);
            }
            catch (Exception _Ex)
            {
                PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                this._objELog.WriteError(this.BrasatiaError, GSTUtilityDALC.GetStackTrace(_Ex));
            }
            // Returned whatever the outcome, as in the other data methods.
            return _dsResult;

        }

        /// <summary>
        /// Month-span variant with 19 named tables. The layout matches GSTR1JsonGenerate up to
        /// adjust at 11, then puts "at" at 12. That pushes atadj to 13, exemp to 14, hsn to 15 and
        /// doccumentIssued to 16, and b2ba and b2bura land at 17 and 18. This layout has no
        /// "errors" table, so a procedure written for GSTR1JsonGenerate would be misnamed from
        /// index 12 on.
        /// </summary>
        public DataSet GSTR1JsonGenerateNew(int Fyear, int StartMonth, int EndMonth, String ProcName, string StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            if (AppDatabasetype == (int)enumAppDatabaseType.MYSQL)
            {
                List<MySqlParameter> _objSqlParameterCollection = new List<MySqlParameter>();
                // StartMonth goes to @Month and EndMonth to @ToMonth; a single month is requested
                // by passing the same value for both, for example 5 and 5.
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Month", StartMonth));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@ToMonth", EndMonth));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Fyear", Fyear));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@StateCode", StateCode));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@AssesseeId", GSTAsseessId));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PremiseId", GSTPremiseId));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PartyMasterType", ApplicationRegistration_DALC.GlobalPartyMasterType));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PartyLevel", ApplicationRegistration_DALC.GlobalPartyLevel));
                _dsResult = _objMySQLDBLayer.GetDataSet(this, ProcName, _objSqlParameterCollection, ref webexception);
            }
            else if (AppDatabasetype == (int)enumAppDatabaseType.MSSQL)
            {
                List<SqlParameter> _objSqlParameterCollection = new List<SqlParameter>();
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Month", StartMonth));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@ToMonth", EndMonth));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Fyear", Fyear));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@StateCode", StateCode));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@AssesseeId", GSTAsseessId));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PremiseId", GSTPremiseId));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PartyMasterType", ApplicationRegistration_DALC.GlobalPartyMasterType));
                // PartyLevel is sent in both branches, matching the other GSTR-1 JSON methods.
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PartyLevel", ApplicationRegistration_DALC.GlobalPartyLevel));
                _dsResult = _objMSSQLDBLayer.GetDataSet(this, ProcName, _objSqlParameterCollection, ref webexception);
            }
            try
            {
                if (_dsResult != null)
                {
                    int i = 0;

                    i = 0;
                    // Positions 0 to 11 use the same names as GSTR1JsonGenerate, so shared code
                    // that reads only those tables works with either layout.
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2b";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 1;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "hsnsum";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                    i = 2;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2cl";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 3;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "exp";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 4;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "cdnr";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 5;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "cdnrchange";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 6;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "cdnur";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 7;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "cdnurchange";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 8;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2bur";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 9;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2burchange";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 10;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "advol";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 11;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "adjust";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 12;
                    // "at" is new at 12. Every later name sits one slot further than in
                    // GSTR1JsonGenerate, where atadj is at 12.
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "at";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 13;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "atadj";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 14;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "exemp";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 15;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "hsn";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 16;
                    // doccumentIssued is at 16 here, not 15, because of the extra "at" table.
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "doccumentIssued";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 17;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2ba";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 18;
                    // b2bura at 18 is the last expected table; fewer than 19 tables means the
                    // catch runs after partial renaming.
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2bura";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                }
                // Shown once renaming finishes without an exception.
                PageBase.DisplayErrorMessage(this.BrasatiaError, APPMessage.SearchSuccessfully);
            }
            catch (Exception _Ex)
            {
                PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                this._objELog.WriteError(this.BrasatiaError, GSTUtilityDALC.GetStackTrace(_Ex));
            }
            // Returned in every case.
            return _dsResult;

        }

        /// <summary>
        /// Runs an update procedure for a month span and a transaction id and reports success as a
        /// boolean. On MySQL it sends eight parameters, reads column Success of the first row of
        /// the first table, and returns true only when that value equals enumKeyValue.Zero. On SQL
        /// Server it sends five parameters and returns ExcuteNonquery's result directly. Unlike the
        /// data methods, nothing is shown on success; a message appears only when an exception is
        /// caught.
        /// </summary>
        public bool UpdateGSTR1Data(long GSTAsseessId, long GSTPremiseId, int Fyear, int StartMonth, int EndMonth, string TxnId, String ProcName, string PremiseState, ref BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            // The whole call is inside the try here, so database failures are caught and logged,
            // and the method returns false.
            try
            {
                if (AppDatabasetype == (int)enumAppDatabaseType.MYSQL)
                {
                    List<MySqlParameter> _objSqlParameterCollection = new List<MySqlParameter>();
                    this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Month", StartMonth));
                    this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@ToMonth", EndMonth));
                    this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Fyear", Fyear));
                    // PartyMasterType is cast to int on this branch before being wrapped, while
                    // the SQL Server branch passes it uncast.
                    this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PartyMasterType", (int)ApplicationRegistration_DALC.GlobalPartyMasterType));
                    this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@AssesseeId", GSTAsseessId));
                    this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PremiseId", GSTPremiseId));
                    // @Txnid and @PremiseState are sent only on the MySQL branch.
                    this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Txnid", TxnId));
                    this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PremiseState", PremiseState));

                    // The result set is held in a local because it is needed only to read the
                    // status cell below.
                    DataSet _dsResult = _objMySQLDBLayer.GetDataSet(this, ProcName, _objSqlParameterCollection, ref webexception);

                    if (_dsResult != null)
                    {
                        // Three guards must pass before the cell is read: a non-null set, a
                        // positive row count from the layer, and at least one row in the first
                        // table. That way an empty reply returns false instead of throwing on
                        // Rows[0].
                        if (this._objDBLayer.GetRowCountFromDataSet(_dsResult) > (int)enumKeyValue.Zero)
                        {
                            if (this._objDBLayer.GetTableFromDataSet(_dsResult, (int)enumKeyValue.Zero).Rows.Count > (int)enumKeyValue.Zero)
                            {
                                // Success is converted with ObjToInt32 and compared with
                                // enumKeyValue.Zero, so a reply whose Success column holds the
                                // Zero value yields true and any other value leaves result false.
                                if (this._objFieldValue.ObjToInt32(this._objFieldValue.FieldValue(this._objDBLayer.GetTableFromDataSet(_dsResult, (int)enumKeyValue.Zero).Rows[(int)enumKeyValue.Zero]["Success"])) == (int)enumKeyValue.Zero)
                                {
                                    // The comparison of enumKeyValue.Zero with itself is always
                                    // true, so this line simply sets result to true.
                                    result = (int)enumKeyValue.Zero == (int)enumKeyValue.Zero; ;
                                }
                            }
                        }
                    }
                }
                else if (AppDatabasetype == (int)enumAppDatabaseType.MSSQL)
                {
                    // The SQL Server branch sends only @Month, @Fyear, @PartyMasterType,
                    // @AssesseeId and @PremiseId; @ToMonth, @Txnid and @PremiseState are not
                    // passed, and the procedure sees only StartMonth.
                    List<SqlParameter> _objSqlParameterCollection = new List<SqlParameter>();
                    this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Month", StartMonth));
                    this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Fyear", Fyear));
                    this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PartyMasterType", ApplicationRegistration_DALC.GlobalPartyMasterType));
                    this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@AssesseeId", GSTAsseessId));
                    this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PremiseId", GSTPremiseId));
                    // The parameter list is passed by reference, so the layer can replace or alter
                    // it. The boolean it returns is used as the result, with no status row read.
                    result = _objMSSQLDBLayer.ExcuteNonquery(this, ProcName, ref _objSqlParameterCollection, ref webexception);
                }
            }
            catch (Exception _Ex)
            {
                // Logged failures still return false because result is assigned only on the
                // success paths.
                PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                this._objELog.WriteError(this.BrasatiaError, GSTUtilityDALC.GetStackTrace(_Ex));
            }
            // true only when the MySQL status cell equals Zero or the SQL Server call reported
            // true.
            return result;
        }

        /// <summary>
        /// Same shape as UpdateGSTR1Data but without a transaction id. On MySQL it sends seven
        /// parameters and succeeds when the first row's Success value equals enumKeyValue.Zero. On
        /// SQL Server it sends five parameters and uses ExcuteNonquery's boolean.
        /// </summary>
        public bool UpdateGSTR1Reconcile(long GSTAsseessId, long GSTPremiseId, int Fyear, int StartMonth, int EndMonth, string ProcName, string PremiseState, ref BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            try
            {
                if (AppDatabasetype == (int)enumAppDatabaseType.MYSQL)
                {
                    List<MySqlParameter> _objSqlParameterCollection = new List<MySqlParameter>();
                    this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Month", StartMonth));
                    this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@ToMonth", EndMonth));
                    this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Fyear", Fyear));
                    // PartyMasterType is cast to int for MySQL, as in UpdateGSTR1Data.
                    this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PartyMasterType", (int)ApplicationRegistration_DALC.GlobalPartyMasterType));
                    this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@AssesseeId", GSTAsseessId));
                    this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PremiseId", GSTPremiseId));
                    this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PremiseState", PremiseState));

                    DataSet _dsResult = _objMySQLDBLayer.GetDataSet(this, ProcName, _objSqlParameterCollection, ref webexception);

                    if (_dsResult != null)
                    {
                        // The row-count and row guards stop an empty reply from reaching Rows[0],
                        // so such a reply returns false quietly rather than through the catch.
                        if (this._objDBLayer.GetRowCountFromDataSet(_dsResult) > (int)enumKeyValue.Zero)
                        {
                            if (this._objDBLayer.GetTableFromDataSet(_dsResult, (int)enumKeyValue.Zero).Rows.Count > (int)enumKeyValue.Zero)
                            {
                                if (this._objFieldValue.ObjToInt32(this._objFieldValue.FieldValue(this._objDBLayer.GetTableFromDataSet(_dsResult, (int)enumKeyValue.Zero).Rows[(int)enumKeyValue.Zero]["Success"])) == (int)enumKeyValue.Zero)
                                {
                                    // Always evaluates to true; reaching this line is what makes
                                    // the method succeed.
                                    result = (int)enumKeyValue.Zero == (int)enumKeyValue.Zero; ;
                                }
                            }
                        }
                    }
                }
                else if (AppDatabasetype == (int)enumAppDatabaseType.MSSQL)
                {
                    // As in UpdateGSTR1Data, the SQL Server branch omits @ToMonth and
                    // @PremiseState, so only StartMonth reaches that procedure.
                    List<SqlParameter> _objSqlParameterCollection = new List<SqlParameter>();
                    this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Month", StartMonth));
                    this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Fyear", Fyear));
                    this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PartyMasterType", ApplicationRegistration_DALC.GlobalPartyMasterType));
                    this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@AssesseeId", GSTAsseessId));
                    this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PremiseId", GSTPremiseId));
                    // The list is passed by reference and the layer's boolean becomes the result.
                    result = _objMSSQLDBLayer.ExcuteNonquery(this, ProcName, ref _objSqlParameterCollection, ref webexception);
                }
            }
            catch (Exception _Ex)
            {
                PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                this._objELog.WriteError(this.BrasatiaError, GSTUtilityDALC.GetStackTrace(_Ex));
            }
            // false after an exception, after an empty or non-Zero MySQL reply, or when the SQL
            // Server call returned false.
            return result;
        }
        public bool UpdateGSTR6Data(long GSTAsseessId, long GSTPremiseId, int Fyear, int StartMonth, string TxnId, String ProcName, ref BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            try
            {
                if (AppDatabasetype == (int)enumAppDatabaseType.MYSQL)
                {
                    List<MySqlParameter> _objSqlParameterCollection = new List<MySqlParameter>();
                    this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Month", StartMonth));
                    this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Fyear", Fyear));
                    this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PartyMasterType", (int)ApplicationRegistration_DALC.GlobalPartyMasterType));
                    this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@AssesseeId", GSTAsseessId));
                    this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PremiseId", GSTPremiseId));
                    // @Txnid is the last parameter on the MySQL side; there is no @ToMonth or
                    // @PremiseState for this return.
                    this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Txnid", TxnId));

                    DataSet _dsResult = _objMySQLDBLayer.GetDataSet(this, ProcName, _objSqlParameterCollection, ref webexception);

                    if (_dsResult != null)
                    {
                        // Same three-step guard as the GSTR-1 update methods before the Success
                        // cell is read.
                        if (this._objDBLayer.GetRowCountFromDataSet(_dsResult) > (int)enumKeyValue.Zero)
                        {
                            if (this._objDBLayer.GetTableFromDataSet(_dsResult, (int)enumKeyValue.Zero).Rows.Count > (int)enumKeyValue.Zero)
                            {
                                if (this._objFieldValue.ObjToInt32(this._objFieldValue.FieldValue(this._objDBLayer.GetTableFromDataSet(_dsResult, (int)enumKeyValue.Zero).Rows[(int)enumKeyValue.Zero]["Success"])) == (int)enumKeyValue.Zero)
                                {
                                    // Sets result to true, since Zero always equals Zero.
                                    result = (int)enumKeyValue.Zero == (int)enumKeyValue.Zero; ;
                                }
                            }
                        }
                    }
                }
                else if (AppDatabasetype == (int)enumAppDatabaseType.MSSQL)
                {
                    // TxnId is not sent on this branch, so the SQL Server procedure cannot filter
                    // by transaction.
                    List<SqlParameter> _objSqlParameterCollection = new List<SqlParameter>();
                    this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Month", StartMonth));
                    this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Fyear", Fyear));
                    this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PartyMasterType", ApplicationRegistration_DALC.GlobalPartyMasterType));
                    this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@AssesseeId", GSTAsseessId));
                    this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PremiseId", GSTPremiseId));
                    result = _objMSSQLDBLayer.ExcuteNonquery(this, ProcName, ref _objSqlParameterCollection, ref webexception);
                }
            }
            catch (Exception _Ex)
            {
                PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                this._objELog.WriteError(this.BrasatiaError, GSTUtilityDALC.GetStackTrace(_Ex));
            }
            // Returned without any message on success, only a logged error on failure.
            return result;
        }

        public DataSet GSTR6JsonGenerate(int Fyear, int StartMonth, String ProcName, long GSTAsseessId, long GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            if (AppDatabasetype == (int)enumAppDatabaseType.MYSQL)
            {
                List<MySqlParameter> _objSqlParameterCollection = new List<MySqlParameter>();
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Month", StartMonth));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Fyear", Fyear));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@AssesseeId", GSTAsseessId));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PremiseId", GSTPremiseId));
                // Both global party values are sent, as in the GSTR-1 JSON methods.
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PartyMasterType", ApplicationRegistration_DALC.GlobalPartyMasterType));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PartyLevel", ApplicationRegistration_DALC.GlobalPartyLevel));
                _dsResult = _objMySQLDBLayer.GetDataSet(this, ProcName, _objSqlParameterCollection, ref webexception);
            }
            else if (AppDatabasetype == (int)enumAppDatabaseType.MSSQL)
            {
                List<SqlParameter> _objSqlParameterCollection = new List<SqlParameter>();
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Month", StartMonth));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Fyear", Fyear));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@AssesseeId", GSTAsseessId));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PremiseId", GSTPremiseId));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PartyMasterType", ApplicationRegistration_DALC.GlobalPartyMasterType));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PartyLevel", ApplicationRegistration_DALC.GlobalPartyLevel));
                _dsResult = _objMSSQLDBLayer.GetDataSet(this, ProcName, _objSqlParameterCollection, ref webexception);
            }
            try
            {
                if (_dsResult != null)
                {
                    int i = 0;

                    i = 0;
                    // Indexes 0 to 7 share names with the GSTR-1 JSON layout, so code reading
                    // those sections can treat both results alike.
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2b";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 1;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "hsnsum";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                    i = 2;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2cl";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 3;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "exp";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 4;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "cdnr";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 5;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "cdnrchange";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 6;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "cdnur";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 7;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "cdnurchange";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 8;
                    // b2b_4a and b2b_4b take slots 8 and 9, where the GSTR-1 layout puts b2bur and
                    // b2burchange.
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2b_4a";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 9;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2b_4b";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 10;
                    // b2burchange comes before b2bur here, the reverse of the GSTR-1 order, so a
                    // shared procedure would swap these two names.
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2burchange";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 11;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2bur";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 12;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "adjust";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 13;
                    // errors at 13 is the last expected table; a reply with 13 or fewer tables
                    // lands in the catch after partial renaming.
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "errors";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                }
                // Shown when renaming completes without an exception.
                PageBase.DisplayErrorMessage(this.BrasatiaError, APPMessage.SearchSuccessfully);
            }
            catch (Exception _Ex)
            {
                PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                this._objELog.WriteError(this.BrasatiaError, GSTUtilityDALC.GetStackTrace(_Ex));
            }
            // Returned whatever the outcome.
            return _dsResult;

        }

        public DataSet GetDataGSTR1Reconcile(int Fyear, int StartMonth, int EndMonth, String ProcName, long GSTAsseessId, long GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            if (AppDatabasetype == (int)enumAppDatabaseType.MYSQL)
            {
                List<MySqlParameter> _objSqlParameterCollection = new List<MySqlParameter>();
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Month", StartMonth));
                // EndMonth goes to @ToMonth, so passing StartMonth 1 and EndMonth 3 asks for
                // months 1 to 3 inclusive, as far as the procedure treats the range that way.
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@ToMonth", EndMonth));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Fyear", Fyear));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@AssesseeId", GSTAsseessId));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PremiseId", GSTPremiseId));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PartyMasterType", ApplicationRegistration_DALC.GlobalPartyMasterType));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PartyLevel", ApplicationRegistration_DALC.GlobalPartyLevel));
                _dsResult = _objMySQLDBLayer.GetDataSet(this, ProcName, _objSqlParameterCollection, ref webexception);
            }
            else if (AppDatabasetype == (int)enumAppDatabaseType.MSSQL)
            {
                List<SqlParameter> _objSqlParameterCollection = new List<SqlParameter>();
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Month", StartMonth));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@ToMonth", EndMonth));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Fyear", Fyear));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@AssesseeId", GSTAsseessId));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PremiseId", GSTPremiseId));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PartyMasterType", ApplicationRegistration_DALC.GlobalPartyMasterType));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PartyLevel", ApplicationRegistration_DALC.GlobalPartyLevel));
                _dsResult = _objMSSQLDBLayer.GetDataSet(this, ProcName, _objSqlParameterCollection, ref webexception);
            }
            try
            {
                if (_dsResult != null)
                {
                    int i = 0;

                    i = 0;
                    // The order matches GSTR1JsonGenerate up to exemp, so the same reader code can
                    // work on both results for these sections.
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2b";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 1;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "hsnsum";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 2;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2cl";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 3;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "exp";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 4;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "cdnr";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 5;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "cdnrchange";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 6;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "cdnur";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 7;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "cdnurchange";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 8;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2bur";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 9;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2burchange";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 10;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "advol";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 11;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "adjust";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 12;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "atadj";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 13;
                    // exemp at 13 is the last name; any further tables keep default names.
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "exemp";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                }
                // Shown once renaming finishes, including when the result was null.
                PageBase.DisplayErrorMessage(this.BrasatiaError, APPMessage.SearchSuccessfully);
            }
            catch (Exception _Ex)
            {
                PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                this._objELog.WriteError(this.BrasatiaError, GSTUtilityDALC.GetStackTrace(_Ex));
            }
            // Returned in every case.
            return _dsResult;

        }

        /// <summary>
        /// Builds a criteria dictionary for one invoice and hands it to
        /// _objUpdate_UnregisterDALC.GetUpdateToUnregister, returning that call's DataSet. Action 0
        /// targets instrument types 1 or 2 and adds a b2b delete statement. Action equal to
        /// enumKeyValue.One targets types 3 or 4 and adds a cdnr delete statement. Any other Action
        /// passes an empty dictionary.
        /// </summary>
        public DataSet GetDalUpdateToUnregister(int invoiceid, int Action, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            Dictionary<string, String> _ObjCriteria = new Dictionary<string, String>();
            try
            {
                if (Action == 0)
                {
                    // With invoiceid 42 this key holds ((bi.InstrumentTypeId = 1 OR
                    // bi.InstrumentTypeId = 2) AND bi.InstrumentId = '42'). The fragment refers to
                    // alias bi, so the query it is placed in must give a table that alias.
                    _ObjCriteria.Add("UNREGISTERCRITERIA", string.Concat("((bi.InstrumentTypeId = 1 OR bi.InstrumentTypeId = 2) AND bi.InstrumentId = '", invoiceid, "')"));
                    // With invoiceid 42 the b2b entry is DELETE FROM tb_gstr1_b2b WHERE InvoiceId
                    // = 42. The id is numeric here but quoted in the criteria above.
                    _ObjCriteria.Add("b2b", string.Concat("DELETE FROM tb_gstr1_b2b WHERE InvoiceId = ", invoiceid) ?? "");
                }
                else if (Action == (int)enumKeyValue.One)
                {
                    // The same pattern for instrument types 3 or 4: invoiceid 42 gives
                    // ((bi.InstrumentTypeId = 3 OR bi.InstrumentTypeId = 4) AND bi.InstrumentId =
                    // '42').
                    _ObjCriteria.Add("UNREGISTERCRITERIA", string.Concat("((bi.InstrumentTypeId = 3 OR bi.InstrumentTypeId = 4) AND bi.InstrumentId = '", invoiceid, "')"));
                    // The delete entry is keyed cdnr instead of b2b, so the callee sees a
                    // different key set depending on Action.
                    _ObjCriteria.Add("cdnr", string.Concat("DELETE FROM tb_gstr1_cdnr WHERE InvoiceId = ", invoiceid) ?? "");
                }
                // Called even when no branch matched, with an empty dictionary. What happens then
                // depends on GetUpdateToUnregister.
                _dsResult = this._objUpdate_UnregisterDALC.GetUpdateToUnregister(_ObjCriteria, ref webexception);
                // Shown after the callee returns, regardless of what its DataSet contains.
                PageBase.DisplayErrorMessage(this.BrasatiaError, APPMessage.SearchSuccessfully);
            }
            catch (Exception _Ex)
            {
                PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                this._objELog.WriteError(this.BrasatiaError, GSTUtilityDALC.GetStackTrace(_Ex));
            }
            // Returns the empty starting set if the callee threw before assigning.
            return _dsResult;
        }

        public DataSet ANX1_GetJsonData(int Fyear, int StartMonth, int EndMonth, String ProcName, string StateCode, long GSTAsseessId, long GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            if (AppDatabasetype == (int)enumAppDatabaseType.MYSQL)
            {
                List<MySqlParameter> _objSqlParameterCollection = new List<MySqlParameter>();
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Month", StartMonth));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@ToMonth", EndMonth));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Fyear", Fyear));
                // StateCode is sent here, unlike ANX2_GetJsonData and ANX1_GetSummaryData, which
                // send only premise and period.
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@StateCode", StateCode));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@AssesseeId", GSTAsseessId));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PremiseId", GSTPremiseId));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PartyMasterType", ApplicationRegistration_DALC.GlobalPartyMasterType));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PartyLevel", ApplicationRegistration_DALC.GlobalPartyLevel));
                _dsResult = _objMySQLDBLayer.GetDataSet(this, ProcName, _objSqlParameterCollection, ref webexception);
            }
            else if (AppDatabasetype == (int)enumAppDatabaseType.MSSQL)
            {
                List<SqlParameter> _objSqlParameterCollection = new List<SqlParameter>();
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Month", StartMonth));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@ToMonth", EndMonth));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Fyear", Fyear));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@StateCode", StateCode));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@AssesseeId", GSTAsseessId));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PremiseId", GSTPremiseId));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PartyMasterType", ApplicationRegistration_DALC.GlobalPartyMasterType));

                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PartyLevel", ApplicationRegistration_DALC.GlobalPartyLevel));
                _dsResult = _objMSSQLDBLayer.GetDataSet(this, ProcName, _objSqlParameterCollection, ref webexception);
            }
            try
            {
                if (_dsResult != null)
                {
                    Int32 i = 0;

                    i = 0;
                    // cdnr sits at 1 in this layout, not at 4 as in the GSTR-1 layouts, so names
                    // cannot be carried over between the two by index.
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2b";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 1;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "cdnr";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 2;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "cdnur";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 3;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "exp";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 4;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2c";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 5;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "sez";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 6;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "de";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 7;
                    // The last two names contain spaces, and callers must use these exact strings,
                    // spaces included, to find the tables by name.
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "Import of Services";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 8;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "Export of Services";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                }
                // Shown once renaming finishes without an exception.
                PageBase.DisplayErrorMessage(this.BrasatiaError, APPMessage.SearchSuccessfully);
            }
            catch (Exception _Ex)
            {
                PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                this._objELog.WriteError(this.BrasatiaError, GSTUtilityDALC.GetStackTrace(_Ex));
            }
            // Returned whatever the outcome.
            return _dsResult;

        }

        public DataSet ANX1_GetSummaryData(int Fyear, int StartMonth, int EndMonth, long GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            if (AppDatabasetype == (int)enumAppDatabaseType.MYSQL)
            {
                List<MySqlParameter> _objSqlParameterCollection = new List<MySqlParameter>();
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Month", StartMonth));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@ToMonth", EndMonth));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Fyear", Fyear));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PremiseId", GSTPremiseId));
                // The procedure name is written into the call here, so changing it means editing
                // both branches.
                _dsResult = _objMySQLDBLayer.GetDataSet(this, "USP_CPT_AppANX1_GetSummaryData", _objSqlParameterCollection, ref webexception);
            }
            else if (AppDatabasetype == (int)enumAppDatabaseType.MSSQL)
            {
                List<SqlParameter> _objSqlParameterCollection = new List<SqlParameter>();
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Month", StartMonth));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@ToMonth", EndMonth));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Fyear", Fyear));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PremiseId", GSTPremiseId));

                // The SQL Server branch calls the same fixed procedure name.
                _dsResult = _objMSSQLDBLayer.GetDataSet(this, "USP_CPT_AppANX1_GetSummaryData", _objSqlParameterCollection, ref webexception);
            }
            try
            {
                if (_dsResult != null)
                {
                    Int32 i = 0;

                    i = 0;
                    // Every name in this method is a readable phrase with spaces, and lookups by
                    // name must match them exactly.
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "Total Invoice";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 1;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "Registered Party";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 2;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "Unregistered Party";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 3;
                    // The name at 3 is kept exactly as spelled here, because a lookup by name has
                    // to use this same spelling.
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "Invoice Reteceiver";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 4;
                    // Indexes 4 to 6 hold the HSN-wise counts for invoices, credit notes and debit
                    // notes, in that order.
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "Invoice Count HSN Wise";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 5;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "Credit Note Count HSN Wise";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 6;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "Debit Note Count HSN Wise";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 7;
                    // Indexes 7 to 9 repeat that order, this time tax-rate-wise.
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "Invoice Count Tax Rate Wise";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 8;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "Credit Note Count Tax Rate Wise";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 9;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "Debit Note Count Tax Rate Wise";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 10;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "Value Correction";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 11;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "Interstate";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 12;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "Intrastate";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 13;
                    // "Import of Services" and "Export of Services" reuse the names from
                    // ANX1_GetJsonData, but at indexes 13 and 14 instead of 7 and 8.
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "Import of Services";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 14;
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "Export of Services";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 15;
                    // "Fee and other charges" at 15 is the last expected table; fewer than 16
                    // tables sends control to the catch after partial renaming.
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "Fee and other charges";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                }
                // Shown after renaming completes without an exception.
                PageBase.DisplayErrorMessage(this.BrasatiaError, APPMessage.SearchSuccessfully);
            }
            catch (Exception _Ex)
            {
                PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                this._objELog.WriteError(this.BrasatiaError, GSTUtilityDALC.GetStackTrace(_Ex));
            }
            // Returned in every case.
            return _dsResult;

        }

        /// <summary>
        /// Fetches data for a month span and one premise and names just two tables, b2b at 0 and
        /// cdnr at 1. Only four parameters are sent, with no assessee, state or party values, so
        /// the procedure passed in must accept exactly this smaller set.
        /// </summary>
        public DataSet ANX2_GetJsonData(int Fyear, int StartMonth, int EndMonth, String ProcName, long GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            if (AppDatabasetype == (int)enumAppDatabaseType.MYSQL)
            {
                List<MySqlParameter> _objSqlParameterCollection = new List<MySqlParameter>();
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Month", StartMonth));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@ToMonth", EndMonth));
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@Fyear", Fyear));
                // @PremiseId is the only identifying parameter; any narrowing by assessee must
                // come from the premise inside the procedure.
                this._objDBLayer.AddInUMySqlParameterCollection(_objSqlParameterCollection, new MySqlParameter("@PremiseId", GSTPremiseId));
                _dsResult = _objMySQLDBLayer.GetDataSet(this, ProcName, _objSqlParameterCollection, ref webexception);
            }
            else if (AppDatabasetype == (int)enumAppDatabaseType.MSSQL)
            {
                List<SqlParameter> _objSqlParameterCollection = new List<SqlParameter>();
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Month", StartMonth));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@ToMonth", EndMonth));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@Fyear", Fyear));
                this._objDBLayer.AddInParameterCollection(_objSqlParameterCollection, new SqlParameter("@PremiseId", GSTPremiseId));
                _dsResult = _objMSSQLDBLayer.GetDataSet(this, ProcName, _objSqlParameterCollection, ref webexception);
            }
            try
            {
                if (_dsResult != null)
                {
                    Int32 i = 0;

                    i = 0;
                    // b2b at 0 is the only name shared position-for-position with
                    // ANX1_GetJsonData; cdnr at 1 also matches that layout.
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "b2b";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");

                    i = 1;
                    // A reply with a single table throws here and reaches the catch with b2b
                    // already named.
                    if (_dsResult.Tables[i] != null)
                        _dsResult.Tables[i].TableName = "cdnr";
                    else
                        PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                }
                // Shown once both names are applied or the result was null.
                PageBase.DisplayErrorMessage(this.BrasatiaError, APPMessage.SearchSuccessfully);
            }
            catch (Exception _Ex)
            {
                PageBase.DisplayErrorMessage(this.BrasatiaError, "No Result Found!");
                this._objELog.WriteError(this.BrasatiaError, GSTUtilityDALC.GetStackTrace(_Ex));
            }
            // Returned whatever the outcome, completing the same return-always pattern as the
            // other data methods.
            return _dsResult;

        }
    }
}
