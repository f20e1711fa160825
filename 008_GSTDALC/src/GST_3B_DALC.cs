/*
 * Reads and writes one filing period's figures through stored procedures whose names the caller
 * supplies. Every method picks a provider from AppDatabasetype, 0 for MySQL and 4 for SQL Server.
 * It then builds a parameter list that starts with the five key values Month, Fyear, StateCode,
 * GSTAsseessId and GSTPremiseId, and hands the list to a generic DAO. Any other type value runs
 * nothing. GST_3BAllData returns a DataSet and loads eight of its tables, found by fixed position,
 * into named dictionaries. The Insert methods and deletedata return the DAO's boolean and record
 * caught exceptions on the caller's webexception, while the read method only logs them.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using GSTEntity;
using BrasatiaException;

using System.Windows.Forms;
using GSTUtility;

namespace GSTDALC
{
    public  partial class GST_3B_DALC:BaseDALC
    {
        private System.Collections.Generic.Dictionary<string, string> displayTextLookup;


        /// <summary>
        /// Passes the application object to the BaseDALC constructor and does no other setup. Every
        /// method below builds a fresh parameter list on each call, so separate calls share no
        /// parameter state.
        /// </summary>
        public GST_3B_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }
        /// <summary>
        /// Runs the select procedure named by ProcName for one period and returns the resulting
        /// DataSet. Before returning, it hands eight of that DataSet's tables, picked by fixed
        /// position, to FillDictionary. webexception is passed by reference to SelectProcedure.
        /// Failures in the table stage are only logged, and the DataSet is returned on every path
        /// that gets past the procedure call.
        /// </summary>
        public DataSet GST_3BAllData(Int32 Fyear, Int32 Month, String ProcName, String StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            // Starts empty so that, when AppDatabasetype is neither 0 nor 4, no procedure runs and
            // the method carries on with a DataSet that has no tables. The first lookup at
            // position 3 then throws and ends in the catch below, and this empty DataSet is what
            // the caller gets back.
            DataSet ds = new DataSet();
#region

            // Type 0 is the MySQL path. The parameter setup and the procedure call in both
            // branches sit outside the try that follows, so anything they throw leaves this method
            // rather than reaching the logging catch.
            if (AppDatabasetype == 0)
            {

                // The MySQL list is created by obj_GenericDAO, while the call that runs it goes
                // through obj_MySqlGenericDAO. Every MySQL branch in this class uses this same
                // pairing.
                List<MySql.Data.MySqlClient.MySqlParameter> parameterlst = obj_GenericDAO.CreateMySQlParameterList();
                // The five key values are added as Month, Fyear, StateCode, GSTAsseessId and
                // GSTPremiseId, each under a name with the @p_ prefix. The procedure named by
                // ProcName therefore has to declare parameters with exactly these names.
                obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_Month", Month));
                obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_Fyear", Fyear));
                obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_StateCode", StateCode));
                // GSTAsseessId is bound under the name @p_GSTAssessId, and GSTPremiseId under
                // @p_GSTPremiseId. Both are doubles and pass through here without conversion.
                obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_GSTAssessId", GSTAsseessId));
                obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_GSTPremiseId", GSTPremiseId));
          
                 // SelectProcedure gets this object, ProcName and the list, with webexception
                 // passed on by reference. Its return value replaces the empty DataSet, so a null
                 // result from it reaches the null check below.
                 ds = obj_MySqlGenericDAO.SelectProcedure(this,ProcName,parameterlst, ref webexception);

            }
            else if ((int)AppDatabasetype == 4)
            {
                // Adds the same five key parameters as the MySQL branch, with the same names and
                // order, built with SQLHelper.MakeParam instead of mySqlHelper.MakeMySqlParam.
                List<SqlParameter> parameterlst = obj_GenericDAO.CreateParameterList();
                obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_Month", Month));
                obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_Fyear", Fyear));
                obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_StateCode", StateCode));
                obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_GSTAssessId", GSTAsseessId));
                obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_GSTPremiseId", GSTPremiseId));
                // On this path a single object, obj_GenericDAO, both created the list and runs
                // SelectProcedure.
                ds = obj_GenericDAO.SelectProcedure(this, ProcName,parameterlst, ref webexception);
            }
         #endregion
           
            // From here on the method only reads tables out of ds. Any exception is caught and
            // logged, and ds is still returned to the caller. One example is an index past the
            // last table when the procedure returned fewer than 28 tables.
            try
            {
                // ds holds whatever SelectProcedure returned. When it is null, all eight blocks
                // are skipped and only the message after this if is logged.
                if (ds != null)
                {
                    // Table positions are fixed. Starting at 3, index steps by 4, 4, 4, 4, 2, 2
                    // and 4, so the tables read are 3, 7, 11, 15, 19, 21, 23 and 27. Each step
                    // builds on the one before it, so adding, removing or moving a block shifts
                    // every later position. The procedure's result sets have to keep this exact
                    // layout.
                    Int32 index = 3;
                    // An index past the last table makes the DataTableCollection indexer throw,
                    // which jumps to the catch. Dictionaries filled by earlier blocks stay filled,
                    // so a short DataSet leaves the loading partly done.
                    if (ds.Tables[index] != null)
                    {
                        // Table 3 goes to FillDictionary under the key DisplayText_1b. Each key
                        // string is the only link between a table position and the dictionary it
                        // fills, so keys and positions must stay paired as written.
                        obj_GenericDAO.FillDictionary(ds.Tables[index], "DisplayText_1b");
                   
                    }
                    else
                    {
                        // A null table is logged with its index in the message text, and loading
                        // goes on with the next position instead of stopping.
                        obj_BrasatiaException.LogMessage(BrasatiaError, "ds.Tables[" + index + "] is null");
                    }                   
                    // Next position: 3 + 4 = 7, which skips tables 4 to 6.
                    index = index + 4;
                    if (ds.Tables[index] != null)
                    {
                        // Table 7 is loaded under DisplayText_1c.
                        obj_GenericDAO.FillDictionary(ds.Tables[index], "DisplayText_1c");
                   
                    }
                    else
                    {
                        // Same handling as for table 3, with 7 written into the message.
                        obj_BrasatiaException.LogMessage(BrasatiaError, "ds.Tables[" + index + "] is null");
                    }
                    // Next position: 7 + 4 = 11.
                    index = index + 4;
                    if (ds.Tables[index] != null)
                    {
                        // Table 11 is loaded under DisplayText_1d.
                        obj_GenericDAO.FillDictionary(ds.Tables[index], "DisplayText_1d");
                   
                    }
                    else
                    {
                        obj_BrasatiaException.LogMessage(BrasatiaError, "ds.Tables[" + index + "] is null");
                    }
                    // Next position: 11 + 4 = 15.
                    index = index + 4;
                    if (ds.Tables[index] != null)
                    {
                        // Table 15 is loaded under DisplayText_1e, the last of the four blocks
                        // spaced four apart from the start.
                        obj_GenericDAO.FillDictionary(ds.Tables[index], "DisplayText_1e");
                   
                    }
                    else
                    {
                        obj_BrasatiaException.LogMessage(BrasatiaError, "ds.Tables[" + index + "] is null");
                    }
                    // Next position: 15 + 4 = 19.
                    index = index + 4;
                    if (ds.Tables[index] != null)
                    {
                        // Table 19 is loaded under DisplayText_2_1. The two steps after it are
                        // shorter.
                        obj_GenericDAO.FillDictionary(ds.Tables[index], "DisplayText_2_1");
                   
                    }
                    else
                    {
                        obj_BrasatiaException.LogMessage(BrasatiaError, "ds.Tables[" + index + "] is null");
                    }
                    // The stride drops to 2 here: 19 + 2 = 21, so table 20 is not read.
                    index = index + 2;
                    if (ds.Tables[index] != null)
                    {
                        // Table 21 is loaded under DisplayText_2_2_1.
                        obj_GenericDAO.FillDictionary(ds.Tables[index], "DisplayText_2_2_1");
                   
                    }
                    else
                    {
                        obj_BrasatiaException.LogMessage(BrasatiaError, "ds.Tables[" + index + "] is null");
                    }
                    // Next position: 21 + 2 = 23, so table 22 is not read.
                    index = index + 2;
                    if (ds.Tables[index] != null)
                    {
                        // Table 23 is loaded under DisplayText_2_2_10_in.
                        obj_GenericDAO.FillDictionary(ds.Tables[index], "DisplayText_2_2_10_in");
                   
                    }
                    else
                    {
                        obj_BrasatiaException.LogMessage(BrasatiaError, "ds.Tables[" + index + "] is null");
                    }
                    // The stride returns to 4: 23 + 4 = 27. This is the highest position read, so
                    // the DataSet needs at least 28 tables for all eight blocks to run.
                    index = index + 4;
                    if (ds.Tables[index] != null)
                    {
                        // Table 27 is loaded under DisplayText_5_3_8_1_2, the last load. If this
                        // block throws, the seven earlier dictionaries have already been filled.
                        obj_GenericDAO.FillDictionary(ds.Tables[index], "DisplayText_5_3_8_1_2");
                   
                    }
                    else
                    {
                        // As in every block, a null table only adds a log line, here with 27 in
                        // the text.
                        obj_BrasatiaException.LogMessage(BrasatiaError, "ds.Tables[" + index + "] is null");
                    }
                }
                // Logged whenever the try finishes without an exception, whether or not ds was
                // null. The text is fixed and carries no result data.
                obj_BrasatiaException.LogMessage(BrasatiaError, "webexception.appName 'GST_3B_DALC' method");
            }
            catch (Exception ex)
            {
                // A failure is logged as two entries: first a fixed marker naming the method, then
                // the full exception text.
                obj_BrasatiaException.LogMessage(BrasatiaError, "GST_3BAllData failed");
                // This catch leaves webexception as it is, so a table-stage failure shows up only
                // in these log entries.
                obj_BrasatiaException.LogError(BrasatiaError, ex.ToString());
            }
            // Reached after success and after a caught failure alike. Callers therefore learn
            // about a short or empty DataSet by checking it, not from an exception.
            return ds;
        }

        /// <summary>
        /// Runs the procedure named by ProcName with 40 parameters and returns ExecuteProcedure's
        /// boolean. The parameters are the five key values, then five amount groups a to e of five
        /// decimals each (totaltaxval, inttax, centax, statetax, cess), then FlagC1 to FlagC5 and
        /// FlagN1 to FlagN5. The method returns false when AppDatabasetype is neither 0 nor 4 or
        /// when an exception is caught. The argument ad_centax sits in the d group's centax
        /// position.
        /// </summary>
        public bool Insertgst_3boutsuptoreverse(Int32 Fyear, Int32 Month, String ProcName, String StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception,
            decimal a_totaltaxval, decimal a_inttax, decimal a_centax, decimal a_statetax, decimal a_cess,
            decimal b_totaltaxval, decimal b_inttax, decimal b_centax, decimal b_statetax, decimal b_cess,
            decimal c_totaltaxval, decimal c_inttax, decimal c_centax, decimal c_statetax, decimal c_cess,
            decimal d_totaltaxval, decimal d_inttax, decimal ad_centax, decimal d_statetax, decimal d_cess,
            decimal e_totaltaxval, decimal e_inttax, decimal e_centax, decimal e_statetax, decimal e_cess,
            String FlagC1, String FlagC2, String FlagC3, String FlagC4, String FlagC5,
            decimal FlagN1, decimal FlagN2, decimal FlagN3, decimal FlagN4, decimal FlagN5)
        {
            // res stays false unless a branch runs and ExecuteProcedure returns true. It is the
            // method's only result; any detail about a failure travels through webexception.
            bool res = false;

            // Unlike GST_3BAllData, both the parameter building and the procedure call sit inside
            // this try. Any exception from either is recorded on webexception instead of leaving
            // the method.
            try
            {
                // Type 0 runs on MySQL. As in every method here, a type other than 0 or 4 skips
                // both branches, so the method returns false without touching the database.
                if (AppDatabasetype == 0)
                {
                    // Created by obj_GenericDAO and run later by obj_MySqlGenericDAO, the same
                    // pairing used in GST_3BAllData.
                    List<MySql.Data.MySqlClient.MySqlParameter> parameterlst = obj_GenericDAO.CreateMySQlParameterList();
                    // The key values come first, with the same names and order as in
                    // GST_3BAllData.
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_Month", Month));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_Fyear", Fyear));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_StateCode", StateCode));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_GSTAssessId", GSTAsseessId));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_GSTPremiseId", GSTPremiseId));
                    // Group a is added as totaltaxval, inttax, centax, statetax, cess. Groups b,
                    // c, d and e repeat that order with their own prefix, and each value goes
                    // under the @p_ name built from its group letter and field.
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_a_totaltaxval", a_totaltaxval));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_a_inttax", a_inttax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_a_centax", a_centax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_a_statetax", a_statetax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_a_cess", a_cess));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_b_totaltaxval", b_totaltaxval));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_b_inttax", b_inttax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_b_centax", b_centax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_b_statetax", b_statetax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_b_cess", b_cess));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_c_totaltaxval", c_totaltaxval));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_c_inttax", c_inttax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_c_centax", c_centax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_c_statetax", c_statetax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_c_cess", c_cess));
                    // The d group starts here, with the same five-field order as the groups before
                    // it.
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_d_totaltaxval", d_totaltaxval));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_d_inttax", d_inttax));
                    // ad_centax is bound under @p_d_centax, so the d group reaches the procedure
                    // with names in the same pattern as the other groups even though the argument
                    // name differs.
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_d_centax", ad_centax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_d_statetax", d_statetax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_d_cess", d_cess));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_e_totaltaxval", e_totaltaxval));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_e_inttax", e_inttax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_e_centax", e_centax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_e_statetax", e_statetax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_e_cess", e_cess));
                    // The ten flag values close every insert list in this class: the strings
                    // FlagC1 to FlagC5, then the decimals FlagN1 to FlagN5. All are passed through
                    // unchanged, and what they mean is up to the procedure.
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC1", FlagC1));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC2", FlagC2));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC3", FlagC3));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC4", FlagC4));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC5", FlagC5));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN1", FlagN1));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN2", FlagN2));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN3", FlagN3));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN4", FlagN4));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN5", FlagN5));
                    // ExecuteProcedure's boolean becomes the method's result. webexception is
                    // passed to it by reference, so the DAO works on the caller's own object.
                    res = obj_MySqlGenericDAO.ExecuteProcedure(this, ProcName,parameterlst, ref webexception);

                }
                else if ((int)AppDatabasetype == 4)
                {
                    // The SQL Server list mirrors the MySQL one entry for entry: the same 40
                    // parameters in the same order, built with SQLHelper.MakeParam.
                    List<SqlParameter> parameterlst = obj_GenericDAO.CreateParameterList();
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_Month", Month));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_Fyear", Fyear));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_StateCode", StateCode));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_GSTAssessId", GSTAsseessId));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_GSTPremiseId", GSTPremiseId));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_a_totaltaxval", a_totaltaxval));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_a_inttax", a_inttax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_a_centax", a_centax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_a_statetax", a_statetax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_a_cess", a_cess));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_b_totaltaxval", b_totaltaxval));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_b_inttax", b_inttax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_b_centax", b_centax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_b_statetax", b_statetax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_b_cess", b_cess));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_c_totaltaxval", c_totaltaxval));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_c_inttax", c_inttax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_c_centax", c_centax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_c_statetax", c_statetax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_c_cess", c_cess));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_d_totaltaxval", d_totaltaxval));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_d_inttax", d_inttax));
                    // As in the MySQL branch, ad_centax is bound under @p_d_centax.
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_d_centax", ad_centax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_d_statetax", d_statetax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_d_cess", d_cess));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_e_totaltaxval", e_totaltaxval));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_e_inttax", e_inttax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_e_centax", e_centax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_e_statetax", e_statetax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_e_cess", e_cess));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC1", FlagC1));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC2", FlagC2));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC3", FlagC3));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC4", FlagC4));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC5", FlagC5));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN1", FlagN1));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN2", FlagN2));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN3", FlagN3));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN4", FlagN4));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN5", FlagN5));
                    // obj_GenericDAO runs the SQL Server procedure, having also created its list.
                    res = obj_GenericDAO.ExecuteProcedure(this, ProcName,parameterlst, ref webexception);
                }
            }
            catch (Exception ex)
            {
                // Nothing in the try follows the assignment to res, so any exception arrived
                // before res was set. The method records the full exception text on webexception
                // under BrasatiaError and then returns false.
                webexception.MakeBrasatiaException(BrasatiaError, ex.ToString());
            }
            // True only when a branch ran and the DAO reported success.
            return res;
        }


        /// <summary>
        /// Runs the procedure named by ProcName with 18 parameters: the five key values, then pos,
        /// totaltaxval and inttax, then the ten flags. Its signature and parameter list match
        /// Insertgst_3bdetailsofinterstatesupofcompo and
        /// Insertgst_3bdetailsofinterstatesupofuinholder entry for entry. What a call does
        /// therefore depends only on the ProcName the caller passes.
        /// </summary>
        public bool Insertgst_3bdetailsofinterstatesupofunper(Int32 Fyear, Int32 Month, String ProcName, String StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception,
            decimal pos, decimal totaltaxval, decimal inttax,

            String FlagC1, String FlagC2, String FlagC3, String FlagC4, String FlagC5,
            decimal FlagN1, decimal FlagN2, decimal FlagN3, decimal FlagN4, decimal FlagN5)
        {
            // Stays false when no branch runs or an exception is caught.
            bool res = false;

            try
            {
                // MySQL path: the list is created by obj_GenericDAO and run by
                // obj_MySqlGenericDAO.
                if (AppDatabasetype == 0)
                {
                    List<MySql.Data.MySqlClient.MySqlParameter> parameterlst = obj_GenericDAO.CreateMySQlParameterList();
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_Month", Month));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_Fyear", Fyear));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_StateCode", StateCode));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_GSTAssessId", GSTAsseessId));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_GSTPremiseId", GSTPremiseId));
                    // pos is a decimal like the amounts that follow it and is bound under @p_pos.
                    // No check is made on its value here.
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_pos", pos));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_totaltaxval", totaltaxval));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_inttax", inttax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC1", FlagC1));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC2", FlagC2));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC3", FlagC3));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC4", FlagC4));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC5", FlagC5));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN1", FlagN1));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN2", FlagN2));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN3", FlagN3));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN4", FlagN4));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN5", FlagN5));

                    // ExecuteProcedure's boolean becomes the result, and webexception goes to it
                    // by reference.
                    res = obj_MySqlGenericDAO.ExecuteProcedure(this, ProcName,parameterlst, ref webexception);

                }
                else if ((int)AppDatabasetype == 4)
                {
                    // The SQL Server list holds the same 18 entries in the same order.
                    List<SqlParameter> parameterlst = obj_GenericDAO.CreateParameterList();
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_Month", Month));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_Fyear", Fyear));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_StateCode", StateCode));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_GSTAssessId", GSTAsseessId));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_GSTPremiseId", GSTPremiseId));
                    // pos, totaltaxval and inttax follow the key values here too.
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_pos", pos));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_totaltaxval", totaltaxval));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_inttax", inttax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC1", FlagC1));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC2", FlagC2));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC3", FlagC3));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC4", FlagC4));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC5", FlagC5));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN1", FlagN1));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN2", FlagN2));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN3", FlagN3));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN4", FlagN4));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN5", FlagN5));
                    // obj_GenericDAO both built and runs this list.
                    res = obj_GenericDAO.ExecuteProcedure(this, ProcName,parameterlst, ref webexception);
                }
            }
            catch (Exception ex)
            {
                // Any exception arrives before res is assigned, so false is returned after the
                // exception text is recorded on webexception.
                webexception.MakeBrasatiaException(BrasatiaError, ex.ToString());
            }
            return res;
        }


        /// <summary>
        /// Has the same 18-parameter shape as Insertgst_3bdetailsofinterstatesupofunper: key
        /// values, pos, totaltaxval, inttax and the ten flags. It returns the DAO's boolean, or
        /// false. The C# side treats the values identically, so only the procedure named by
        /// ProcName gives the call its meaning.
        /// </summary>
        public bool Insertgst_3bdetailsofinterstatesupofcompo(Int32 Fyear, Int32 Month, String ProcName, String StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception,
            decimal pos, decimal totaltaxval, decimal inttax,

            String FlagC1, String FlagC2, String FlagC3, String FlagC4, String FlagC5,
            decimal FlagN1, decimal FlagN2, decimal FlagN3, decimal FlagN4, decimal FlagN5)
        {
            // false until a branch runs and the DAO reports success.
            bool res = false;

            try
            {
                // MySQL path, with the usual list-creation and execution pairing.
                if (AppDatabasetype == 0)
                {
                    List<MySql.Data.MySqlClient.MySqlParameter> parameterlst = obj_GenericDAO.CreateMySQlParameterList();
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_Month", Month));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_Fyear", Fyear));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_StateCode", StateCode));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_GSTAssessId", GSTAsseessId));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_GSTPremiseId", GSTPremiseId));
                    // pos, totaltaxval and inttax follow the key values in that order, each under
                    // its @p_ name.
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_pos", pos));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_totaltaxval", totaltaxval));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_inttax", inttax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC1", FlagC1));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC2", FlagC2));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC3", FlagC3));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC4", FlagC4));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC5", FlagC5));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN1", FlagN1));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN2", FlagN2));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN3", FlagN3));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN4", FlagN4));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN5", FlagN5));
                    // The result comes from obj_MySqlGenericDAO, with webexception passed by
                    // reference.
                    res = obj_MySqlGenericDAO.ExecuteProcedure(this, ProcName,parameterlst, ref webexception);

                }
                else if ((int)AppDatabasetype == 4)
                {
                    // Mirrors the MySQL list: 18 entries with the same names and order.
                    List<SqlParameter> parameterlst = obj_GenericDAO.CreateParameterList();
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_Month", Month));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_Fyear", Fyear));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_StateCode", StateCode));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_GSTAssessId", GSTAsseessId));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_GSTPremiseId", GSTPremiseId));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_pos", pos));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_totaltaxval", totaltaxval));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_inttax", inttax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC1", FlagC1));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC2", FlagC2));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC3", FlagC3));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC4", FlagC4));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC5", FlagC5));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN1", FlagN1));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN2", FlagN2));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN3", FlagN3));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN4", FlagN4));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN5", FlagN5));
                    // obj_GenericDAO runs the SQL Server procedure.
                    res = obj_GenericDAO.ExecuteProcedure(this, ProcName,parameterlst, ref webexception);
                }
            }
            catch (Exception ex)
            {
                // The exception text is recorded on webexception and res is still false.
                webexception.MakeBrasatiaException(BrasatiaError, ex.ToString());
            }
            // false also when AppDatabasetype matched neither branch.
            return res;
        }


        /// <summary>
        /// The third method with the 18-parameter shape shared with the two before it: key values,
        /// pos, totaltaxval, inttax, then the ten flags. It returns ExecuteProcedure's boolean, or
        /// false when no branch runs or an exception is caught.
        /// </summary>
        public bool Insertgst_3bdetailsofinterstatesupofuinholder(Int32 Fyear, Int32 Month, String ProcName, String StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception,
            decimal pos, decimal totaltaxval, decimal inttax,

            String FlagC1, String FlagC2, String FlagC3, String FlagC4, String FlagC5,
            decimal FlagN1, decimal FlagN2, decimal FlagN3, decimal FlagN4, decimal FlagN5)
        {
            // Default result for the no-branch and exception paths.
            bool res = false;

            try
            {
                if (AppDatabasetype == 0)
                {
                    List<MySql.Data.MySqlClient.MySqlParameter> parameterlst = obj_GenericDAO.CreateMySQlParameterList();
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_Month", Month));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_Fyear", Fyear));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_StateCode", StateCode));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_GSTAssessId", GSTAsseessId));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_GSTPremiseId", GSTPremiseId));
                    // pos, totaltaxval and inttax again follow the five key values.
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_pos", pos));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_totaltaxval", totaltaxval));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_inttax", inttax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC1", FlagC1));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC2", FlagC2));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC3", FlagC3));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC4", FlagC4));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC5", FlagC5));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN1", FlagN1));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN2", FlagN2));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN3", FlagN3));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN4", FlagN4));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN5", FlagN5));
                    // MySQL execution, as in the sibling methods.
                    res = obj_MySqlGenericDAO.ExecuteProcedure(this, ProcName,parameterlst, ref webexception);

                }
                else if ((int)AppDatabasetype == 4)
                {
                    List<SqlParameter> parameterlst = obj_GenericDAO.CreateParameterList();
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_Month", Month));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_Fyear", Fyear));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_StateCode", StateCode));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_GSTAssessId", GSTAsseessId));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_GSTPremiseId", GSTPremiseId));
                    // Same three values after the key on the SQL Server side.
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_pos", pos));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_totaltaxval", totaltaxval));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_inttax", inttax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC1", FlagC1));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC2", FlagC2));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC3", FlagC3));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC4", FlagC4));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC5", FlagC5));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN1", FlagN1));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN2", FlagN2));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN3", FlagN3));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN4", FlagN4));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN5", FlagN5));
                    // SQL Server execution through obj_GenericDAO.
                    res = obj_GenericDAO.ExecuteProcedure(this, ProcName,parameterlst, ref webexception);
                }
            }
            catch (Exception ex)
            {
                // Caught exceptions are recorded on webexception, and false is returned.
                webexception.MakeBrasatiaException(BrasatiaError, ex.ToString());
            }
            // true only when the DAO reported success.
            return res;
        }

        /// <summary>
        /// Runs the procedure named by ProcName with 55 parameters and returns ExecuteProcedure's
        /// boolean. The parameters are the five key values, then ten groups of four decimals (a1 to
        /// a5, b1, b2, c, d1, d2, each as itax, ctax, stax, cess), then the ten flags. It returns
        /// false when no branch runs or an exception is caught.
        /// </summary>
        public bool Insertgst_3beligibleitc(Int32 Fyear, Int32 Month, String ProcName, String StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception,
            decimal a1_itax, decimal a1_ctax, decimal a1_stax, decimal a1_cess,
            decimal a2_itax, decimal a2_ctax, decimal a2_stax, decimal a2_cess,
            decimal a3_itax, decimal a3_ctax, decimal a3_stax, decimal a3_cess,
            decimal a4_itax, decimal a4_ctax, decimal a4_stax, decimal a4_cess,
            decimal a5_itax, decimal a5_ctax, decimal a5_stax, decimal a5_cess,

            decimal b1_itax, decimal b1_ctax, decimal b1_stax, decimal b1_cess,
            decimal b2_itax, decimal b2_ctax, decimal b2_stax, decimal b2_cess,

            decimal c_itax, decimal c_ctax, decimal c_stax, decimal c_cess,

            decimal d1_itax, decimal d1_ctax, decimal d1_stax, decimal d1_cess,
            decimal d2_itax, decimal d2_ctax, decimal d2_stax, decimal d2_cess,

            String FlagC1, String FlagC2, String FlagC3, String FlagC4, String FlagC5,
            decimal FlagN1, decimal FlagN2, decimal FlagN3, decimal FlagN4, decimal FlagN5)
        {
            // false unless the DAO reports success.
            bool res = false;

            try
            {
                // MySQL path. Its list and the SQL Server list below hold the same 55 entries.
                if (AppDatabasetype == 0)
                {
                    List<MySql.Data.MySqlClient.MySqlParameter> parameterlst = obj_GenericDAO.CreateMySQlParameterList();
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_Month", Month));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_Fyear", Fyear));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_StateCode", StateCode));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_GSTAssessId", GSTAsseessId));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_GSTPremiseId", GSTPremiseId));

                    // Groups a1 to a5 are added in order, each as itax, ctax, stax, cess, giving
                    // 20 parameters from @p_a1_itax to @p_a5_cess.
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_a1_itax", a1_itax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_a1_ctax", a1_ctax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_a1_stax", a1_stax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_a1_cess", a1_cess));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_a2_itax", a2_itax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_a2_ctax", a2_ctax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_a2_stax", a2_stax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_a2_cess", a2_cess));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_a3_itax", a3_itax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_a3_ctax", a3_ctax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_a3_stax", a3_stax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_a3_cess", a3_cess));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_a4_itax", a4_itax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_a4_ctax", a4_ctax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_a4_stax", a4_stax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_a4_cess", a4_cess));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_a5_itax", a5_itax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_a5_ctax", a5_ctax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_a5_stax", a5_stax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_a5_cess", a5_cess));

                    // b1 and b2 follow, with four values each.
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_b1_itax", b1_itax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_b1_ctax", b1_ctax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_b1_stax", b1_stax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_b1_cess", b1_cess));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_b2_itax", b2_itax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_b2_ctax", b2_ctax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_b2_stax", b2_stax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_b2_cess", b2_cess));

                    // c is a single group of four, with no number in its names.
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_c_itax", c_itax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_c_ctax", c_ctax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_c_stax", c_stax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_c_cess", c_cess));

                    // d1 and d2 close the amount groups: 5 + 2 + 1 + 2 = 10 groups of 4, so 40
                    // amounts come before the flags.
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_d1_itax", d1_itax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_d1_ctax", d1_ctax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_d1_stax", d1_stax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_d1_cess", d1_cess));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_d2_itax", d2_itax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_d2_ctax", d2_ctax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_d2_stax", d2_stax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_d2_cess", d2_cess));

                    // Flags as in every insert method: five strings, then five decimals.
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC1", FlagC1));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC2", FlagC2));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC3", FlagC3));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC4", FlagC4));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC5", FlagC5));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN1", FlagN1));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN2", FlagN2));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN3", FlagN3));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN4", FlagN4));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN5", FlagN5));
                    // ExecuteProcedure's boolean becomes the result.
                    res = obj_MySqlGenericDAO.ExecuteProcedure(this, ProcName,parameterlst, ref webexception);

                }
                else if ((int)AppDatabasetype == 4)
                {
                    // SQL Server list: the same 55 entries in the same order, built with
                    // SQLHelper.MakeParam.
                    List<SqlParameter> parameterlst = obj_GenericDAO.CreateParameterList();
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_Month", Month));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_Fyear", Fyear));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_StateCode", StateCode));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_GSTAssessId", GSTAsseessId));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_GSTPremiseId", GSTPremiseId));
                    // Unlike the MySQL branch, the amount groups follow the key values with no
                    // blank lines between them, but the order is identical.
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_a1_itax", a1_itax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_a1_ctax", a1_ctax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_a1_stax", a1_stax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_a1_cess", a1_cess));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_a2_itax", a2_itax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_a2_ctax", a2_ctax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_a2_stax", a2_stax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_a2_cess", a2_cess));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_a3_itax", a3_itax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_a3_ctax", a3_ctax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_a3_stax", a3_stax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_a3_cess", a3_cess));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_a4_itax", a4_itax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_a4_ctax", a4_ctax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_a4_stax", a4_stax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_a4_cess", a4_cess));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_a5_itax", a5_itax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_a5_ctax", a5_ctax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_a5_stax", a5_stax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_a5_cess", a5_cess));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_b1_itax", b1_itax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_b1_ctax", b1_ctax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_b1_stax", b1_stax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_b1_cess", b1_cess));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_b2_itax", b2_itax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_b2_ctax", b2_ctax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_b2_stax", b2_stax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_b2_cess", b2_cess));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_c_itax", c_itax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_c_ctax", c_ctax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_c_stax", c_stax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_c_cess", c_cess));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_d1_itax", d1_itax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_d1_ctax", d1_ctax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_d1_stax", d1_stax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_d1_cess", d1_cess));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_d2_itax", d2_itax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_d2_ctax", d2_ctax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_d2_stax", d2_stax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_d2_cess", d2_cess));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC1", FlagC1));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC2", FlagC2));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC3", FlagC3));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC4", FlagC4));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC5", FlagC5));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN1", FlagN1));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN2", FlagN2));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN3", FlagN3));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN4", FlagN4));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN5", FlagN5));
                    // obj_GenericDAO runs the SQL Server procedure.
                    res = obj_GenericDAO.ExecuteProcedure(this, ProcName,parameterlst, ref webexception);
                }
            }
            catch (Exception ex)
            {
                // Any exception occurs before res is assigned, so false is returned after the
                // exception text is recorded.
                webexception.MakeBrasatiaException(BrasatiaError, ex.ToString());
            }
            // true only when a branch ran and succeeded.
            return res;
        }

        /// <summary>
        /// Runs the procedure named by ProcName with 19 parameters: the five key values; the four
        /// decimals exempt_interstate, exempt_intrastate, non_interstate and non_intrastate; and
        /// the ten flags. It returns the DAO's boolean, or false when no branch runs or an
        /// exception is caught.
        /// </summary>
        public bool Insertgst_3bexmnilnongst(Int32 Fyear, Int32 Month, String ProcName, String StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception,
             decimal exempt_interstate, decimal exempt_intrastate, decimal non_interstate, decimal non_intrastate,

            String FlagC1, String FlagC2, String FlagC3, String FlagC4, String FlagC5,
            decimal FlagN1, decimal FlagN2, decimal FlagN3, decimal FlagN4, decimal FlagN5)
        {
            // false on the no-branch and exception paths.
            bool res = false;

            try
            {
                if (AppDatabasetype == 0)
                {
                    List<MySql.Data.MySqlClient.MySqlParameter> parameterlst = obj_GenericDAO.CreateMySQlParameterList();
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_Month", Month));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_Fyear", Fyear));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_StateCode", StateCode));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_GSTAssessId", GSTAsseessId));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_GSTPremiseId", GSTPremiseId));
                    // The four amounts are bound in signature order, each under @p_ plus its
                    // argument name.
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_exempt_interstate", exempt_interstate));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_exempt_intrastate", exempt_intrastate));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_non_interstate", non_interstate));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_non_intrastate", non_intrastate));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC1", FlagC1));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC2", FlagC2));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC3", FlagC3));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC4", FlagC4));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC5", FlagC5));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN1", FlagN1));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN2", FlagN2));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN3", FlagN3));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN4", FlagN4));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN5", FlagN5));
                    // MySQL execution, with webexception passed by reference.
                    res = obj_MySqlGenericDAO.ExecuteProcedure(this, ProcName,parameterlst, ref webexception);

                }
                else if ((int)AppDatabasetype == 4)
                {
                    List<SqlParameter> parameterlst = obj_GenericDAO.CreateParameterList();
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_Month", Month));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_Fyear", Fyear));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_StateCode", StateCode));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_GSTAssessId", GSTAsseessId));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_GSTPremiseId", GSTPremiseId));
                    // Same four amounts in the same order on the SQL Server side.
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_exempt_interstate", exempt_interstate));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_exempt_intrastate", exempt_intrastate));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_non_interstate", non_interstate));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_non_intrastate", non_intrastate));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC1", FlagC1));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC2", FlagC2));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC3", FlagC3));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC4", FlagC4));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC5", FlagC5));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN1", FlagN1));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN2", FlagN2));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN3", FlagN3));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN4", FlagN4));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN5", FlagN5));
                    // SQL Server execution through obj_GenericDAO.
                    res = obj_GenericDAO.ExecuteProcedure(this, ProcName,parameterlst, ref webexception);
                }
            }
            catch (Exception ex)
            {
                // The exception text goes to webexception, and res remains false.
                webexception.MakeBrasatiaException(BrasatiaError, ex.ToString());
            }
            return res;
        }

        /// <summary>
        /// Runs the procedure named by ProcName with 51 parameters and returns ExecuteProcedure's
        /// boolean. The parameters are the five key values, then four groups prefixed int, cen, st
        /// and cess, then the ten flags. Each group has nine decimals in the order taxpayable,
        /// inttax, centax, sttax, cess, taxpaidtds, taxpaidcash, interest, latefee. It returns
        /// false when no branch runs or an exception is caught.
        /// </summary>
        public bool Insertgst_3bpaymentoftax(Int32 Fyear, Int32 Month, String ProcName, String StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception,
            decimal int_taxpayable, decimal int_inttax, decimal int_centax, decimal int_sttax, decimal int_cess, decimal int_taxpaidtds, decimal int_taxpaidcash, decimal int_interest, decimal int_latefee,
            decimal cen_taxpayable, decimal cen_inttax, decimal cen_centax, decimal cen_sttax, decimal cen_cess, decimal cen_taxpaidtds, decimal cen_taxpaidcash, decimal cen_interest, decimal cen_latefee,
            decimal st_taxpayable, decimal st_inttax, decimal st_centax, decimal st_sttax, decimal st_cess, decimal st_taxpaidtds, decimal st_taxpaidcash, decimal st_interest, decimal st_latefee,
            decimal cess_taxpayable, decimal cess_inttax, decimal cess_centax, decimal cess_sttax, decimal cess_cess, decimal cess_taxpaidtds, decimal cess_taxpaidcash, decimal cess_interest, decimal cess_latefee,
            String FlagC1, String FlagC2, String FlagC3, String FlagC4, String FlagC5,
            decimal FlagN1, decimal FlagN2, decimal FlagN3, decimal FlagN4, decimal FlagN5)
        {
            // false unless the DAO reports success.
            bool res = false;

            try
            {
                if (AppDatabasetype == 0)
                {
                    List<MySql.Data.MySqlClient.MySqlParameter> parameterlst = obj_GenericDAO.CreateMySQlParameterList();
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_Month", Month));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_Fyear", Fyear));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_StateCode", StateCode));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_GSTAssessId", GSTAsseessId));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_GSTPremiseId", GSTPremiseId));
                    // Group int: nine values, from @p_int_taxpayable to @p_int_latefee.
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_int_taxpayable", int_taxpayable));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_int_inttax", int_inttax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_int_centax", int_centax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_int_sttax", int_sttax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_int_cess", int_cess));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_int_taxpaidtds", int_taxpaidtds));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_int_taxpaidcash", int_taxpaidcash));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_int_interest", int_interest));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_int_latefee", int_latefee));
                    // Group cen repeats the nine-value order.
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_cen_taxpayable", cen_taxpayable));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_cen_inttax", cen_inttax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_cen_centax", cen_centax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_cen_sttax", cen_sttax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_cen_cess", cen_cess));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_cen_taxpaidtds", cen_taxpaidtds));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_cen_taxpaidcash", cen_taxpaidcash));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_cen_interest", cen_interest));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_cen_latefee", cen_latefee));
                    // Group st follows in the same order.
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_st_taxpayable", st_taxpayable));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_st_inttax", st_inttax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_st_centax", st_centax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_st_sttax", st_sttax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_st_cess", st_cess));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_st_taxpaidtds", st_taxpaidtds));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_st_taxpaidcash", st_taxpaidcash));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_st_interest", st_interest));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_st_latefee", st_latefee));
                    // Group cess comes last. Its fifth entry is @p_cess_cess, so 4 × 9 = 36
                    // amounts precede the flags.
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_cess_taxpayable", cess_taxpayable));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_cess_inttax", cess_inttax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_cess_centax", cess_centax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_cess_sttax", cess_sttax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_cess_cess", cess_cess));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_cess_taxpaidtds", cess_taxpaidtds));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_cess_taxpaidcash", cess_taxpaidcash));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_cess_interest", cess_interest));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_cess_latefee", cess_latefee));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC1", FlagC1));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC2", FlagC2));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC3", FlagC3));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC4", FlagC4));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC5", FlagC5));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN1", FlagN1));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN2", FlagN2));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN3", FlagN3));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN4", FlagN4));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN5", FlagN5));
                    // MySQL execution of the 51-entry list.
                    res = obj_MySqlGenericDAO.ExecuteProcedure(this, ProcName,parameterlst, ref webexception);
                }
                else if ((int)AppDatabasetype == 4)
                {
                    // SQL Server list: the same 51 entries with the same names and order.
                    List<SqlParameter> parameterlst = obj_GenericDAO.CreateParameterList();
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_Month", Month));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_Fyear", Fyear));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_StateCode", StateCode));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_GSTAssessId", GSTAsseessId));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_GSTPremiseId", GSTPremiseId));
                    // The int group starts directly after the key values, as in the MySQL branch.
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_int_taxpayable", int_taxpayable));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_int_inttax", int_inttax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_int_centax", int_centax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_int_sttax", int_sttax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_int_cess", int_cess));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_int_taxpaidtds", int_taxpaidtds));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_int_taxpaidcash", int_taxpaidcash));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_int_interest", int_interest));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_int_latefee", int_latefee));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_cen_taxpayable", cen_taxpayable));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_cen_inttax", cen_inttax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_cen_centax", cen_centax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_cen_sttax", cen_sttax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_cen_cess", cen_cess));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_cen_taxpaidtds", cen_taxpaidtds));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_cen_taxpaidcash", cen_taxpaidcash));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_cen_interest", cen_interest));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_cen_latefee", cen_latefee));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_st_taxpayable", st_taxpayable));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_st_inttax", st_inttax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_st_centax", st_centax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_st_sttax", st_sttax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_st_cess", st_cess));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_st_taxpaidtds", st_taxpaidtds));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_st_taxpaidcash", st_taxpaidcash));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_st_interest", st_interest));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_st_latefee", st_latefee));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_cess_taxpayable", cess_taxpayable));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_cess_inttax", cess_inttax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_cess_centax", cess_centax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_cess_sttax", cess_sttax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_cess_cess", cess_cess));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_cess_taxpaidtds", cess_taxpaidtds));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_cess_taxpaidcash", cess_taxpaidcash));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_cess_interest", cess_interest));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_cess_latefee", cess_latefee));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC1", FlagC1));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC2", FlagC2));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC3", FlagC3));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC4", FlagC4));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC5", FlagC5));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN1", FlagN1));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN2", FlagN2));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN3", FlagN3));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN4", FlagN4));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN5", FlagN5));
                    // SQL Server execution through obj_GenericDAO.
                    res = obj_GenericDAO.ExecuteProcedure(this, ProcName,parameterlst, ref webexception);
                }
            }
            catch (Exception ex)
            {
                // Caught exceptions are recorded on webexception, and false is returned.
                webexception.MakeBrasatiaException(BrasatiaError, ex.ToString());
            }
            return res;
        }

        /// <summary>
        /// Runs the procedure named by ProcName with 21 parameters: the five key values, six
        /// decimals, and the ten flags. The decimals are tds_itax, tds_ctax, tds_sttax, tcs_ctax,
        /// tcs_itax and tcs_sttax. In the tcs group ctax comes before itax, both in the signature
        /// and in both lists, so callers passing by position must follow that order.
        /// </summary>
        public bool Insertgst_3btdstcscredit(Int32 Fyear, Int32 Month, String ProcName, String StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception,
         decimal tds_itax, decimal tds_ctax, decimal tds_sttax, decimal tcs_ctax, decimal tcs_itax, decimal tcs_sttax,

            String FlagC1, String FlagC2, String FlagC3, String FlagC4, String FlagC5,
            decimal FlagN1, decimal FlagN2, decimal FlagN3, decimal FlagN4, decimal FlagN5)
        {
            // false on the no-branch and exception paths.
            bool res = false;

            try
            {
                if (AppDatabasetype == 0)
                {
                    List<MySql.Data.MySqlClient.MySqlParameter> parameterlst = obj_GenericDAO.CreateMySQlParameterList();
                    // This MySQL list starts with StateCode and then adds Month and Fyear. Every
                    // other list in this class, including this method's SQL Server branch, puts
                    // Month and Fyear first; the parameter names are the same either way.
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_StateCode", StateCode));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_Month", Month));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_Fyear", Fyear));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_GSTAssessId", GSTAsseessId));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_GSTPremiseId", GSTPremiseId));
                    // The tds values are added in the order itax, ctax, sttax.
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_tds_itax", tds_itax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_tds_ctax", tds_ctax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_tds_sttax", tds_sttax));
                    // tcs_ctax is added before tcs_itax, matching the signature.
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_tcs_ctax", tcs_ctax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_tcs_itax", tcs_itax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_tcs_sttax", tcs_sttax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC1", FlagC1));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC2", FlagC2));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC3", FlagC3));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC4", FlagC4));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagC5", FlagC5));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN1", FlagN1));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN2", FlagN2));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN3", FlagN3));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN4", FlagN4));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_FlagN5", FlagN5));
                    // MySQL execution, with webexception passed by reference.
                    res = obj_MySqlGenericDAO.ExecuteProcedure(this, ProcName,parameterlst, ref webexception);
                }
                else if ((int)AppDatabasetype == 4)
                {
                    List<SqlParameter> parameterlst = obj_GenericDAO.CreateParameterList();
                    // The SQL Server branch adds the key values in the usual order: Month, Fyear,
                    // StateCode.
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_Month", Month));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_Fyear", Fyear));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_StateCode", StateCode));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_GSTAssessId", GSTAsseessId));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_GSTPremiseId", GSTPremiseId));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_tds_itax", tds_itax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_tds_ctax", tds_ctax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_tds_sttax", tds_sttax));
                    // Same tcs order as the signature: ctax, then itax, then sttax.
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_tcs_ctax", tcs_ctax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_tcs_itax", tcs_itax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_tcs_sttax", tcs_sttax));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC1", FlagC1));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC2", FlagC2));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC3", FlagC3));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC4", FlagC4));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagC5", FlagC5));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN1", FlagN1));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN2", FlagN2));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN3", FlagN3));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN4", FlagN4));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_FlagN5", FlagN5));
                    // SQL Server execution through obj_GenericDAO.
                    res = obj_GenericDAO.ExecuteProcedure(this, ProcName,parameterlst, ref webexception);
                }
            }
            catch (Exception ex)
            {
                // The exception text goes to webexception, and res stays false.
                webexception.MakeBrasatiaException(BrasatiaError, ex.ToString());
            }
            // true only when a branch ran and the DAO reported success.
            return res;
        }
        /// <summary>
        /// Runs the procedure named by ProcName with only the five key values and returns
        /// ExecuteProcedure's boolean. ProcName comes last in this signature, after webexception,
        /// whereas every other method takes it third; callers passing arguments by position must
        /// follow this order.
        /// </summary>
        public bool deletedata(Int32 Fyear, Int32 Month, String StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception, String ProcName)
        {
            // false unless a branch runs and the DAO reports success.
            bool res = false;
            try
            {
                // MySQL path. As elsewhere, a type other than 0 or 4 skips both branches.
                if (AppDatabasetype == 0)
                {
                    List<MySql.Data.MySqlClient.MySqlParameter> parameterlst = obj_GenericDAO.CreateMySQlParameterList();
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_Month", Month));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_Fyear", Fyear));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_StateCode", StateCode));
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_GSTAssessId", GSTAsseessId));
                    // Only the key is sent; no amounts or flags.
                    obj_SQLUtilities.AddParametertoList(parameterlst, mySqlHelper.MakeMySqlParam("@p_GSTPremiseId", GSTPremiseId));

                    // obj_MySqlGenericDAO runs the procedure with webexception passed by
                    // reference.
                    res = obj_MySqlGenericDAO.ExecuteProcedure(this, ProcName,parameterlst, ref webexception);
                }
                else if ((int)AppDatabasetype == 4)
                {
                    // SQL Server list with the same five key entries.
                    List<SqlParameter> parameterlst = obj_GenericDAO.CreateParameterList();
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_Month", Month));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_Fyear", Fyear));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_StateCode", StateCode));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_GSTAssessId", GSTAsseessId));
                    obj_SQLUtilities.AddParametertoList(parameterlst, SQLHelper.MakeParam("@p_GSTPremiseId", GSTPremiseId));

                    // obj_GenericDAO runs the SQL Server procedure.
                    res = obj_GenericDAO.ExecuteProcedure(this, ProcName,parameterlst, ref webexception);
                }
            }
            catch (Exception ex)
            {
                // Any exception arrives before res is set, so the text is recorded on webexception
                // and false is returned.
                webexception.MakeBrasatiaException(BrasatiaError, ex.ToString());
            }
            // false also covers the case where no branch ran.
            return res;
        }
    }
}
