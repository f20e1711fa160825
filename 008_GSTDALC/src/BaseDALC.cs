/*
 * Runs inserts, updates, deletes, raw SQL and stored procedures against either MySql or MsSql,
 * with the engine picked once in the constructor and held in AppDatabasetype. Each public
 * operation follows the same path. It points WebtelError at the caller's error object, opens a
 * connection through the matching utility object (mysqlcon or SqlDbUtil), and may start a
 * transaction. It then builds commands through MySqlDatabaseSetup or SetupDALC, and finally
 * commits or rolls back in a finally block. Most transactional methods commit only when
 * WebtelError.getExceptionMessage() equals the text of message 1100, and their loops stop early on
 * message 1009. Every finally block closes the connection and sets the utility object and command
 * field to null, so one instance serves one operation and the next operation needs a new instance.
 */
using System;
using GSTUtility;
using WebtelException;
using System.Data.SqlClient;
using System.Data;
using System.Data.Odbc;
using GSTEntity;
using System.Collections;
using System.Collections.Generic;
using System.Text;
using System.Xml;
using MySql.Data.MySqlClient;
using RegistrationCommn;
using Support;

namespace GSTDALC
{
    [Serializable]
    public partial class BaseDALC : ICloneable, IEntityInserter
    {
        #region Properties

        /// <summary>
        /// Shared status object for the running operation. Most public methods first point it at
        /// the caller's object, and every later LogInfo call, status check and commit decision goes
        /// through it, so the caller can read all logged messages after the call returns. Because
        /// it is reassigned at the start of each call, it reflects only the most recent operation
        /// on this instance.
        /// </summary>
        protected WebtelException.WebtelException WebtelError;

        //The variable will have the Connection String as passed in the constructor
        protected string mdl_dbname;

        //Database Interface object
        protected clsDatabaseUtil SqlDbUtil;

        //Database Interface object
        protected clsMySQLDatabaseUtil mysqlcon;

        //The Command object that is used to execute the queries
        protected SqlCommand cmd;

        //The Command object that is used to execute the queries
        protected MySqlCommand MySqlCmd;

        // Database type used by the application
        protected DatabaseType AppDatabasetype;

        #endregion Properties

        #region Constructors

        /// <summary>
        /// Reads the database type from the static ApplicationRegistration_DALC.ApplicationDatatype
        /// rather than from a parameter, and uses the application object's ToString() text as the
        /// database name. Only the utility for that type is created, so the other utility field
        /// stays null and every method relies on AppDatabasetype to pick the right one. For any
        /// type other than MySql or MsSql, neither utility nor mdl_dbname is set, and no operation
        /// below can reach a database.
        /// </summary>
        public BaseDALC(GSTApplicatationClass obj_GSTApplicatationClass)
        {       //Get Source Databse type for Application...

            AppDatabasetype = ApplicationRegistration_DALC.ApplicationDatatype;
            if (AppDatabasetype == DatabaseType.MySql)
            {
                bool oo = clscustomValidation.CompDetails(obj_GSTApplicatationClass.ToString());

                mdl_dbname = obj_GSTApplicatationClass.ToString();
                mysqlcon = new clsMySQLDatabaseUtil(obj_GSTApplicatationClass.ToString());
            }
            else if (AppDatabasetype == DatabaseType.MsSql)
            {
                mdl_dbname = obj_GSTApplicatationClass.ToString();
                bool oo = clscustomValidation.CompDetails(mdl_dbname);
                SqlDbUtil = new clsDatabaseUtil(mdl_dbname);
            }
        }
        /// <summary>
        /// Works like the constructor above, except that the caller chooses the database type
        /// instead of taking the registered one. One caller can therefore reach a MySql or an MsSql
        /// store whatever the application is registered for. The name given to CompDetails and to
        /// the utility is again the application object's ToString() text.
        /// </summary>
        public BaseDALC(DatabaseType ApplicationDBtype, GSTApplicatationClass obj_GSTApplicatationClass)
        {//Generic constructor.

            AppDatabasetype = ApplicationDBtype;
            if (AppDatabasetype == DatabaseType.MySql)
            {
                bool oo = clscustomValidation.CompDetails(obj_GSTApplicatationClass.ToString());
                mdl_dbname = obj_GSTApplicatationClass.ToString();
                mysqlcon = new clsMySQLDatabaseUtil(obj_GSTApplicatationClass.ToString());
            }
            else if (AppDatabasetype == DatabaseType.MsSql)
            {
                mdl_dbname = obj_GSTApplicatationClass.ToString();
                bool oo = clscustomValidation.CompDetails(mdl_dbname);
                SqlDbUtil = new clsDatabaseUtil(mdl_dbname);
            }
        }

        /// <summary>
        /// Always targets MySql, whatever type is registered, and builds the database name by
        /// appending the company id to DBComp. For example, DBComp "comp_" and compId 12 give
        /// mdl_dbname "comp_12", which is passed to CompDetails and to the MySql utility. SqlDbUtil
        /// stays null, so only the MySql branches of the methods below can run on an instance built
        /// this way.
        /// </summary>
        public BaseDALC(int compId, GSTApplicatationClass obj_GSTApplicatationClass)
        {
            AppDatabasetype = DatabaseType.MySql;
            mdl_dbname = string.Concat(obj_GSTApplicatationClass.DBComp, compId.ToString());
            bool oo = clscustomValidation.CompDetails(mdl_dbname);
            mysqlcon = new clsMySQLDatabaseUtil(mdl_dbname);
        }

        /// <summary>
        /// Combines the two previous forms. The caller chooses the engine, and the name is DBComp
        /// followed by compId for both MySql and MsSql, so the same company number maps to the same
        /// database name on either engine.
        /// </summary>
        public BaseDALC(DatabaseType ApplicationDBtype, int compId, GSTApplicatationClass obj_GSTApplicatationClass)
        {
            AppDatabasetype = ApplicationDBtype;
            if (AppDatabasetype == DatabaseType.MySql)
            {
                mdl_dbname = string.Concat(obj_GSTApplicatationClass.DBComp, compId.ToString());
                bool oo = clscustomValidation.CompDetails(mdl_dbname);
                mysqlcon = new clsMySQLDatabaseUtil(mdl_dbname);
            }
            else if (AppDatabasetype == DatabaseType.MsSql)
            {
                mdl_dbname = string.Concat(obj_GSTApplicatationClass.DBComp, compId.ToString());
                bool oo = clscustomValidation.CompDetails(mdl_dbname);
                SqlDbUtil = new clsDatabaseUtil(mdl_dbname);
            }
        }
        #endregion Constructors

        #region Deconstructors

        /// <summary>
        /// The first call with disposing true forces a full garbage collection, and every later
        /// call skips it because disposedValue is then true. Nothing here closes a connection or
        /// command: each operation already closes and drops its own utility object in its finally
        /// block.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (!disposedValue)
            {
                if (disposing)
                {
                    GC.Collect();
                }
            }
            // Set outside the if block, so a first call with disposing false also marks the object
            // as disposed, and a later Dispose() then skips the forced collection.
            this.disposedValue = true;
        }

        /// <summary>
        /// Runs the disposing path, then tells the runtime not to run a finalizer for this object.
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }
        #endregion Deconstructors

        #region Methods

        //Following function is the master function that will be inherited by all class which inherit BaseDALC
        /// <summary>
        /// This is used when we want to insert an entity class object in the database. The entity class is used as a parameter and the 
        /// Entity CLass is parsed to extract all the values from it. List of SqlParamerets object are created based on the entity class data memeber
        /// and the procedure is executed to insert the details
        /// </summary>
        /// <param name="objEntity"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        /// 

        public bool Insert_New(List<EntityPChild> objEntity, ref WebtelException.WebtelException webexception)
        {
            // Stays false unless the finally block takes the commit branch. It then holds
            // CommitTransaction's result, so a commit that fails still reports false even though
            // every row was accepted.
            bool blnStatus = false;
            EntityBaseNew ObjEntityBase;

            // Every element's entity tree is written by traverseInsert inside a single
            // transaction, so a failure in any element rolls back the rows written for all earlier
            // elements as well.
            if (AppDatabasetype == DatabaseType.MySql)
            {
                try
                {
                    // Assigned inside try, so every status check below and in traverseInsert
                    // writes to and reads from the caller's object.
                    WebtelError = webexception;
                    if (mysqlcon.SetConnection())
                    {
                        // StartTransaction runs only after SetConnection succeeds. If either
                        // returns false, message 1009 is logged and the finally block takes the
                        // rollback branch.
                        if (mysqlcon.StartTransaction())
                        {
                            WebtelError.LogInfo("START TRANSACTION");
                            foreach (var objchild in objEntity)
                            {
                                // Null elements are passed over rather than treated as failures,
                                // but the status check below still runs for them.
                                if (objchild != null)
                                {
                                    ObjEntityBase = objchild.GetEntityBase();
                                    // Stops the loop when traverseInsert returns false and the
                                    // current message is 1009. traverseInsert logs 1009 on each of
                                    // its paths that return false.
                                    if (!traverseInsert(ObjEntityBase) && WebtelError.getExceptionMessage() == MessageManager.getMessage(1009))
                                    {
                                        break;
                                    }
                                }
                                // Checked after every element, skipped null ones included, so a
                                // 1009 left by any earlier step ends the loop before the next tree
                                // is written.
                                if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1009))
                                {
                                    break;
                                }
                            }
                        }
                        else
                        {
                            // If the transaction could not start, the loop never runs. Logging
                            // 1009 steers the finally block to RollBackTransaction instead of a
                            // commit.
                            WebtelError.LogInfo(MessageManager.getMessage(1009));
                        }
                    }
                    else
                    {
                        // A failed connection follows the same route: message 1009, then rollback
                        // and close in the finally block.
                        WebtelError.LogInfo(MessageManager.getMessage(1009));
                    }
                }
                catch (Exception ex)
                {
                    // Any exception thrown while connecting, starting the transaction or inserting
                    // is logged with its text. Message 1009 is then logged so the finally block
                    // rolls back.
                    WebtelError.LogInfo(ex.Message);
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                }
                finally
                {
                    // Only the error object's current message decides the outcome, not a count of
                    // written rows. With an empty list nothing in this call logs 1100, so the
                    // result depends on the message the object already carried when it was passed
                    // in.
                    if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1100))
                    {
                        blnStatus = mysqlcon.CommitTransaction();
                    }
                    else
                    {
                        WebtelError.LogInfo("ROLLBACK TRANSACTION");
                        // The method returns false on this path whether or not RollBackTransaction
                        // itself succeeded.
                        bool ooa = mysqlcon.RollBackTransaction();
                        blnStatus = false;
                    }
                    //clean up connection

                    bool oo = mysqlcon.CloseConnection();

                    //clean up connections
                    mysqlcon = null;
                    // With mysqlcon cleared, a further call on this same instance finds no MySql
                    // utility, so build a new BaseDALC for each operation.
                    MySqlCmd = null;
                }
            }

            // This is not an else, but AppDatabasetype holds a single value, so only one of the
            // two blocks runs. This block mirrors the MySql one, using SqlDbUtil and
            // traverseInsert_mssql.
            if (AppDatabasetype == DatabaseType.MsSql)
            {
                try
                {
                    WebtelError = webexception;
                    // SqlDbUtil is set only by constructors that chose MsSql, so this branch needs
                    // an instance built that way.
                    if (SqlDbUtil.SetConnection())
                    {
                        if (SqlDbUtil.StartTransaction())
                        {
                            WebtelError.LogInfo("START TRANSACTION");
                            foreach (var objchild in objEntity)
                            {
                                if (objchild != null)
                                {
                                    ObjEntityBase = objchild.GetEntityBase();
                                    if (!traverseInsert_mssql(ObjEntityBase) && WebtelError.getExceptionMessage() == MessageManager.getMessage(1009))
                                    {
                                        break;
                                    }
                                }
                                if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1009))
                                {
                                    break;
                                }
                            }
                        }
                        else
                        {
                            WebtelError.LogInfo(MessageManager.getMessage(1009));
                        }
                    }
                    else
                    {
                        WebtelError.LogInfo(MessageManager.getMessage(1009));
                    }
                }
                catch (Exception ex)
                {
                    WebtelError.LogInfo(ex.Message);
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                }
                finally
                {
                    // Same commit rule as the MySql branch: only the 1100 state commits, and
                    // blnStatus then takes CommitTransaction's result.
                    if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1100))
                    {
                        blnStatus = SqlDbUtil.CommitTransaction();
                    }
                    else
                    {
                        WebtelError.LogInfo("ROLLBACK TRANSACTION");
                        bool ooa = SqlDbUtil.RollBackTransaction();
                        blnStatus = false;
                    }
                    //clean up connection

                    bool oo = SqlDbUtil.CloseConnection();

                    //clean up connections
                    SqlDbUtil = null;
                    cmd = null;
                }
            }
            // Returns false for any database type other than MySql or MsSql, because neither block
            // runs.
            return blnStatus;
        }
        /// <summary>
        /// Following function is the basic insert Function called recursively on each class for inserting the parent child relationship entity class to the database
        /// It creats a list of SQLParameters for each class in the chain and then executes the procedure
        /// </summary>
        /// <param name="s"></param>
        /// <returns></returns>
        bool traverseInsert(EntityBaseNew s)
        {
            // Writes one entity and then its whole subtree depth-first, each parent before its
            // children, and returns true only if every row in the subtree gets an id greater than
            // zero. For example, a parent that gets id 57 hands PID 57 to each child, and a child
            // that gets id 80 hands PID 80 to its own children, and so on down the tree.
            bool returnval = false;
            long MaxId = 0;

            // A fresh command for each entity, so parameters from the previous entity are never
            // carried over. The shared field is overwritten again by each recursive call.
            MySqlCmd = new MySqlCommand();

            // When GetValue() returns the text of message 204, the entity is not written. Its
            // existing GetID() is used as the parent id instead, so children can still be attached
            // under an id the entity already holds.
            if (s.GetValue() == MessageManager.getMessage(204))
            {
                MaxId = s.GetID();
            }
            else if (MySqlDatabaseSetup.UpdateEntity(s, ref MySqlCmd))
            {
                // ExecuteScalarSP runs the command that UpdateEntity built, and GetReturnValue
                // extracts the result. long.TryParse sets MaxId to 0 when that text is not a whole
                // number, so a null or non-numeric result counts as a failure below. If
                // UpdateEntity returns false, nothing runs and MaxId stays 0.
                bool oo = long.TryParse(Convert.ToString(mysqlcon.GetReturnValue(mysqlcon.ExecuteScalarSP(ref MySqlCmd))), out MaxId);
            }

            // An id of zero or below fails this entity: 1009 is logged and false is returned
            // without any of its children being visited.
            if (MaxId > 0)
            {
                WebtelError.LogInfo(MessageManager.getMessage(1100));
                // The new id is logged right after the status message, so the log traces every
                // generated id in the order the rows were written.
                WebtelError.LogInfo(MaxId);
				returnval = true;
                
                // Child is read directly, so it must be a non-null collection. A null Child
                // throws, and the caller's catch turns that into 1009 and a rollback.
                if (s.Child.Count > 0)
                {
                    foreach (EntityBaseNew so in s.Child)
                    {
                        // Each child receives the parent id and a back reference before its
                        // command is built, so the builder can read both. These assignments change
                        // the caller's objects and remain in place even if the transaction later
                        // rolls back.
                        so.PID = MaxId;
                        so.ParentEntity = s;
                        returnval = traverseInsert(so);
                        if (!returnval)
                        {
                            // 1009 is logged again at each level as the failure returns up the
                            // tree, so one failed grandchild adds a 1009 entry for its parent and
                            // for every ancestor above it.
                            WebtelError.LogInfo(MessageManager.getMessage(1009));
                            return false;
                        }
                    }
                }
            }
            else
            {
                WebtelError.LogInfo(MessageManager.getMessage(1009));
                return false;
            }
            return returnval;
        }

        /// <summary>
        /// MsSql twin of traverseInsert. It uses the same depth-first walk, the same skip rule for
        /// message 204 and the same id hand-off to children, but builds commands with
        /// SetupDALC.SetObjInsert and runs them through SqlDbUtil. Keep the two methods in step
        /// when changing either one.
        /// </summary>
        bool traverseInsert_mssql(EntityBaseNew s)
        {
            bool returnval = false;
            long MaxId = 0;

            // cmd is the shared SqlCommand field and is replaced on every call, including
            // recursive ones, so after the walk it holds the last entity's command.
            cmd = new SqlCommand();

            if (s.GetValue() == MessageManager.getMessage(204))
            {
                MaxId = s.GetID();
            }
            else if (SetupDALC.SetObjInsert(s, ref cmd))
            {
                // As on MySql, a result that does not parse as a long leaves MaxId at 0 and fails
                // the entity. A false return from SetObjInsert also leaves it at 0.
                bool oo = long.TryParse(Convert.ToString(SqlDbUtil.GetReturnValue(SqlDbUtil.ExecuteScalarSP(ref cmd))), out MaxId);
            }

            if (MaxId > 0)
            {
                // Logs the status and the id in the same order as traverseInsert, so Insert_New's
                // commit decision reads the same state on either engine.
                WebtelError.LogInfo(MessageManager.getMessage(1100));
                WebtelError.LogInfo(MaxId);
                returnval = true;

                if (s.Child.Count > 0)
                {
                    foreach (EntityBaseNew so in s.Child)
                    {
                        so.PID = MaxId;
                        so.ParentEntity = s;
                        // Recursion depth equals the depth of the entity tree, and every level
                        // shares the cmd field.
                        returnval = traverseInsert_mssql(so);
                        if (!returnval)
                        {
                            WebtelError.LogInfo(MessageManager.getMessage(1009));
                            return false;
                        }
                    }
                }
            }
            else
            {
                WebtelError.LogInfo(MessageManager.getMessage(1009));
                return false;
            }
            return returnval;
        }

        /// <summary>
        /// Following function is called when there is a need to insert a list of parent entity.
        /// </summary>
        /// <param name="objEntity"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool InsertEntityList(List<GST_PartyMaster> objEntity, ref WebtelException.WebtelException webexception)
        {
            // Shared across all parties. TryParse resets it on each row, so a failed parse yields
            // 0 rather than the previous party's id.
            long MaxId = 0;
            bool blnStatus = false;

            //********** MYSQL Queries ********************
            if (AppDatabasetype == DatabaseType.MySql)
            {
                try
                {
                    WebtelError = webexception;
                    if (mysqlcon.SetConnection())
                    {
                        if (mysqlcon.StartTransaction())
                        {
                            WebtelError.LogInfo("START TRANSACTION");
                            // Each party is written as a flat row with no child handling, all
                            // inside one transaction. The first party whose builder fails, or
                            // whose result is not above zero, logs 1009 and ends the loop, and the
                            // finally block then rolls back every party written so far.
                            foreach (var obj in objEntity)
                            {
                                MySqlCmd = new MySqlCommand();
                                // A false return from the builder counts as a failure here, unlike
                                // InsertNew, where a parent whose builder fails is passed over
                                // without logging.
                                if (MySqlDatabaseSetup.UpdateEntity(obj, ref MySqlCmd))
                                {
                                    bool oo = long.TryParse(Convert.ToString(mysqlcon.GetReturnValue(mysqlcon.ExecuteScalarSP(ref MySqlCmd))), out MaxId);

                                    if (MaxId > 0)
                                    {
                                        // Each party's id is logged after the status, so the log
                                        // lists the generated ids in list order.
                                        WebtelError.LogInfo(MessageManager.getMessage(1100));
                                        WebtelError.LogInfo(MaxId);
                                    }
                                    else
                                    {
                                        WebtelError.LogInfo(MessageManager.getMessage(1009));
                                        break;
                                    }
                                }
                                else
                                {
                                    // A builder failure ends the batch immediately; the MsSql loop
                                    // below handles it the same way.
                                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                                    break;
                                }
                            }
                        }
                        else
                        {
                            WebtelError.LogInfo(MessageManager.getMessage(1009));
                        }
                    }
                    else
                    {
                        WebtelError.LogInfo(MessageManager.getMessage(1009));
                    }
                }
                catch (Exception ex)
                {
                    WebtelError.LogInfo(ex.Message);
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                }
                finally
                {
                    // With an empty list nothing in this call logs 1100, so whether an empty batch
                    // commits depends on the state the error object brought in.
                    if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1100))
                    {
                        blnStatus = mysqlcon.CommitTransaction();
                    }
                    else
                    {
                        WebtelError.LogInfo("ROLLBACK TRANSACTION");
                        bool ooa = mysqlcon.RollBackTransaction();
                        blnStatus = false;
                    }
                    //clean up connection

                    bool oo = mysqlcon.CloseConnection();

                    //clean up connections
                    mysqlcon = null;
                    MySqlCmd = null;
                }
            }
            //********** MSSQL Queries ********************
            if (AppDatabasetype == DatabaseType.MsSql)
            {
                try
                {
                    WebtelError = webexception;
                    if (SqlDbUtil.SetConnection())
                    {
                        if (SqlDbUtil.StartTransaction())
                        {
                            WebtelError.LogInfo("START TRANSACTION");
                            // Same per-party rule as the MySql loop, with SetObjInsert building
                            // each command and SqlDbUtil running it.
                            foreach (var obj in objEntity)
                            {
                                cmd = new SqlCommand();
                                if (SetupDALC.SetObjInsert(obj, ref cmd))
                                {
                                    bool oo = long.TryParse(Convert.ToString(SqlDbUtil.GetReturnValue(SqlDbUtil.ExecuteScalarSP(ref cmd))), out MaxId);

                                    if (MaxId > 0)
                                    {
                                        WebtelError.LogInfo(MessageManager.getMessage(1100));
                                        WebtelError.LogInfo(MaxId);
                                    }
                                    else
                                    {
                                        WebtelError.LogInfo(MessageManager.getMessage(1009));
                                        break;
                                    }
                                }
                                else
                                {
                                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                                    break;
                                }
                            }
                        }
                        else
                        {
                            WebtelError.LogInfo(MessageManager.getMessage(1009));
                        }
                    }
                    else
                    {
                        WebtelError.LogInfo(MessageManager.getMessage(1009));
                    }
                }
                catch (Exception ex)
                {
                    WebtelError.LogInfo(ex.Message);
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                }
                finally
                {
                    if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1100))
                    {
                        blnStatus = SqlDbUtil.CommitTransaction();
                    }
                    else
                    {
                        WebtelError.LogInfo("ROLLBACK TRANSACTION");
                        bool ooa = SqlDbUtil.RollBackTransaction();
                        blnStatus = false;
                    }
                    //clean up connection

                    bool oo = SqlDbUtil.CloseConnection();

                    //clean up connections
                    SqlDbUtil = null;
                    cmd = null;
                }
            }
            return blnStatus;
        }

        /// <summary>
        /// Writes exactly two levels per element inside one transaction: the entity returned by
        /// GetEntityBase, then the flat ChildCollection of the same EntityPChild. Children of those
        /// children are not visited, unlike in Insert_New. Each child is tied to its parent by the
        /// id the parent's insert returned.
        /// </summary>
        public bool InsertNew(List<EntityPChild> objEntity, ref WebtelException.WebtelException webexception)
        {
            // MaxId holds the current parent's new id and returnval the current child's result.
            // Both are reset by TryParse on each row.
            long MaxId = 0, returnval = 0;
            bool blnStatus = false;
            EntityBaseNew ObjEntityBase;

            //********** MYSQL Queries ********************
            if (AppDatabasetype == DatabaseType.MySql)
            {
                try
                {
                    WebtelError = webexception;
                    if (mysqlcon.SetConnection())
                    {
                        if (mysqlcon.StartTransaction())
                        {
                            WebtelError.LogInfo("START TRANSACTION");
                            foreach (var mysqlobjchild in objEntity)
                            {
                                // A null element makes this call throw, and the catch then logs
                                // 1009 and the transaction rolls back. A null entity base, by
                                // contrast, is passed over.
                                ObjEntityBase = mysqlobjchild.GetEntityBase();
                                if (ObjEntityBase != null)
                                {
                                    MySqlCmd = new MySqlCommand();
                                    // If the builder returns false, the parent and its children
                                    // are passed over without logging, and the loop moves on to
                                    // the next element.
                                    if (MySqlDatabaseSetup.UpdateEntity(ObjEntityBase, ref MySqlCmd))
                                    {
                                        bool oo = long.TryParse(Convert.ToString(mysqlcon.GetReturnValue(mysqlcon.ExecuteScalarSP(ref MySqlCmd))), out MaxId);

                                        if (MaxId > 0)
                                        {
                                            WebtelError.LogInfo(MessageManager.getMessage(1100));
                                            WebtelError.LogInfo(MaxId);

                                            // Every child gets the parent's new id as PID before
                                            // its command is built. For example, a parent saved as
                                            // 57 makes each child row refer to 57.
                                            foreach (EntityBaseNew s in mysqlobjchild.ChildCollection)
                                            {
                                                s.PID = MaxId;
                                                MySqlCmd = new MySqlCommand();
                                                // A child whose builder returns false is passed over
                                                // silently. Only a child whose result parses to 0
                                                // logs 1009.
                                                if (MySqlDatabaseSetup.UpdateEntity(s, ref MySqlCmd))
                                                {
                                                    bool ooa = long.TryParse(Convert.ToString(mysqlcon.GetReturnValue(mysqlcon.ExecuteScalarSP(ref MySqlCmd))), out returnval);
                                                    // Only exactly 0 counts as failure for a child,
                                                    // whereas the parent check above rejects any value
                                                    // not above zero, so a negative child result is
                                                    // accepted.
                                                    if (returnval == 0)
                                                    {
                                                        WebtelError.LogInfo(MessageManager.getMessage(1009));
                                                        // This break leaves only the child loop. The check
                                                        // on message 1009 after the parent block is what
                                                        // ends the loop over elements.
                                                        break;
                                                    }
                                                }
                                            }
                                        }
                                        else
                                        {
                                            // A parent whose result is not above zero logs 1009.
                                            // Its children are not written, and the check below
                                            // ends the loop.
                                            WebtelError.LogInfo(MessageManager.getMessage(1009));
                                        }
                                    }
                                }

                                // Runs for every element, so a 1009 logged for the parent or for
                                // any child stops all further elements.
                                if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1009))
                                {
                                    break;
                                }
                            }
                        }
                        else
                        {
                            WebtelError.LogInfo(MessageManager.getMessage(1009));
                        }
                    }
                    else
                    {
                        WebtelError.LogInfo(MessageManager.getMessage(1009));
                    }
                }
                catch (Exception ex)
                {
                    WebtelError.LogInfo(ex.Message);
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                }
                finally
                {
                    // Commits only in the 1100 state, and blnStatus then takes CommitTransaction's
                    // result.
                    if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1100))
                    {
                        blnStatus = mysqlcon.CommitTransaction();
                    }
                    else
                    {
                        WebtelError.LogInfo("ROLLBACK TRANSACTION");
                        bool ooa = mysqlcon.RollBackTransaction();
                        blnStatus = false;
                    }
                    //clean up connection

                    bool oo = mysqlcon.CloseConnection();

                    //clean up connections
                    mysqlcon = null;
                    MySqlCmd = null;
                }
            }

            ////********** MSSQL Queries ********************
            if (AppDatabasetype == DatabaseType.MsSql)
            {
                try
                {
                    WebtelError = webexception;
                    if (SqlDbUtil.SetConnection())
                    {
                        if (SqlDbUtil.StartTransaction())
                        {
                            WebtelError.LogInfo("START TRANSACTION");
                            foreach (var objchild in objEntity)
                            {
                                // Mirrors the MySql loop, with SetObjInsert building the command
                                // for both parents and children.
                                ObjEntityBase = objchild.GetEntityBase();
                                if (ObjEntityBase != null)
                                {
                                    cmd = new SqlCommand();
                                    if (SetupDALC.SetObjInsert(ObjEntityBase, ref cmd))
                                    {
                                        bool oo = long.TryParse(Convert.ToString(SqlDbUtil.GetReturnValue(SqlDbUtil.ExecuteScalarSP(ref cmd))), out MaxId);

                                        if (MaxId > 0)
                                        {
                                            WebtelError.LogInfo(MessageManager.getMessage(1100));
                                            WebtelError.LogInfo(MaxId);

                                            foreach (EntityBaseNew s in objchild.ChildCollection)
                                            {
                                                s.PID = MaxId;
                                                cmd = new SqlCommand();
                                                if (SetupDALC.SetObjInsert(s, ref cmd))
                                                {
                                                    bool ooa = long.TryParse(Convert.ToString(SqlDbUtil.GetReturnValue(SqlDbUtil.ExecuteScalarSP(ref cmd))), out returnval);
                                                    if (returnval == 0)
                                                    {
                                                        WebtelError.LogInfo(MessageManager.getMessage(1009));
                                                        break;
                                                    }
                                                }
                                            }
                                        }
                                        else
                                        {
                                            WebtelError.LogInfo(MessageManager.getMessage(1009));
                                        }
                                    }
                                }

                                if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1009))
                                {
                                    break;
                                }
                            }
                        }
                        else
                        {
                            WebtelError.LogInfo(MessageManager.getMessage(1009));
                        }
                    }
                    else
                    {
                        WebtelError.LogInfo(MessageManager.getMessage(1009));
                    }
                }
                catch (Exception ex)
                {
                    WebtelError.LogInfo(ex.Message);
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                }
                finally
                {
                    if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1100))
                    {
                        blnStatus = SqlDbUtil.CommitTransaction();
                    }
                    else
                    {
                        WebtelError.LogInfo("ROLLBACK TRANSACTION");
                        bool ooa = SqlDbUtil.RollBackTransaction();
                        blnStatus = false;
                    }
                    //clean up connection

                    bool oo = SqlDbUtil.CloseConnection();

                    //clean up connections
                    SqlDbUtil = null;
                    cmd = null;
                }
            }
            return blnStatus;
        }

        /// <summary>
        /// The same two-level insert as InsertNew, taking an untyped ArrayList. Every element must
        /// be an EntityPChild: the foreach casts each one, and an element of any other type throws
        /// InvalidCastException, which the catch turns into 1009 and a rollback.
        /// </summary>
        public bool InsertNew1(ArrayList objEntity, ref WebtelException.WebtelException webexception)
        {
            long MaxId = 0, returnval = 0;
            bool blnStatus = false;
            EntityBaseNew ObjEntityBase;

            //********** MYSQL Queries ********************
            if (AppDatabasetype == DatabaseType.MySql)
            {
                try
                {
                    WebtelError = webexception;
                    if (mysqlcon.SetConnection())
                    {
                        if (mysqlcon.StartTransaction())
                        {
                            WebtelError.LogInfo("START TRANSACTION");
                            // The cast happens one element at a time, so elements before a bad one
                            // are already written when it throws. The rollback in the finally
                            // block removes them.
                            foreach (EntityPChild mysqlobjchild in objEntity)
                            {
                                ObjEntityBase = mysqlobjchild.GetEntityBase();
                                if (ObjEntityBase != null)
                                {
                                    MySqlCmd = new MySqlCommand();
                                    if (MySqlDatabaseSetup.UpdateEntity(ObjEntityBase, ref MySqlCmd))
                                    {
                                        bool oo = long.TryParse(Convert.ToString(mysqlcon.GetReturnValue(mysqlcon.ExecuteScalarSP(ref MySqlCmd))), out MaxId);

                                        if (MaxId > 0)
                                        {
                                            WebtelError.LogInfo(MessageManager.getMessage(1100));
                                            WebtelError.LogInfo(MaxId);

                                            foreach (EntityBaseNew s in mysqlobjchild.ChildCollection)
                                            {
                                                s.PID = MaxId;
                                                MySqlCmd = new MySqlCommand();
                                                if (MySqlDatabaseSetup.UpdateEntity(s, ref MySqlCmd))
                                                {
                                                    bool ooa = long.TryParse(Convert.ToString(mysqlcon.GetReturnValue(mysqlcon.ExecuteScalarSP(ref MySqlCmd))), out returnval);
                                                    // A zero result for a child logs 1009 and ends only
                                                    // the child loop. The 1009 check below then stops
                                                    // the outer loop.
                                                    if (returnval == 0)
                                                    {
                                                        WebtelError.LogInfo(MessageManager.getMessage(1009));
                                                        break;
                                                    }
                                                }
                                            }
                                        }
                                        else
                                        {
                                            WebtelError.LogInfo(MessageManager.getMessage(1009));
                                        }
                                    }
                                }

                                if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1009))
                                {
                                    break;
                                }
                            }
                        }
                        else
                        {
                            WebtelError.LogInfo(MessageManager.getMessage(1009));
                        }
                    }
                    else
                    {
                        WebtelError.LogInfo(MessageManager.getMessage(1009));
                    }
                }
                catch (Exception ex)
                {
                    WebtelError.LogInfo(ex.Message);
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                }
                finally
                {
                    if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1100))
                    {
                        blnStatus = mysqlcon.CommitTransaction();
                    }
                    else
                    {
                        WebtelError.LogInfo("ROLLBACK TRANSACTION");
                        bool ooa = mysqlcon.RollBackTransaction();
                        blnStatus = false;
                    }
                    //clean up connection

                    bool oo = mysqlcon.CloseConnection();

                    //clean up connections
                    mysqlcon = null;
                    MySqlCmd = null;
                }
            }
            ////********** MSSQL Queries ********************
            if (AppDatabasetype == DatabaseType.MsSql)
            {
                try
                {
                    WebtelError = webexception;
                    if (SqlDbUtil.SetConnection())
                    {
                        if (SqlDbUtil.StartTransaction())
                        {
                            WebtelError.LogInfo("START TRANSACTION");
                            // The same per-element cast applies in the MsSql branch.
                            foreach (EntityPChild objchild in objEntity)
                            {
                                ObjEntityBase = objchild.GetEntityBase();
                                if (ObjEntityBase != null)
                                {
                                    cmd = new SqlCommand();
                                    if (SetupDALC.SetObjInsert(ObjEntityBase, ref cmd))
                                    {
                                        bool oo = long.TryParse(Convert.ToString(SqlDbUtil.GetReturnValue(SqlDbUtil.ExecuteScalarSP(ref cmd))), out MaxId);

                                        if (MaxId > 0)
                                        {
                                            WebtelError.LogInfo(MessageManager.getMessage(1100));
                                            WebtelError.LogInfo(MaxId);

                                            foreach (EntityBaseNew s in objchild.ChildCollection)
                                            {
                                                s.PID = MaxId;
                                                cmd = new SqlCommand();
                                                if (SetupDALC.SetObjInsert(s, ref cmd))
                                                {
                                                    bool ooa = long.TryParse(Convert.ToString(SqlDbUtil.GetReturnValue(SqlDbUtil.ExecuteScalarSP(ref cmd))), out returnval);
                                                    if (returnval == 0)
                                                    {
                                                        WebtelError.LogInfo(MessageManager.getMessage(1009));
                                                        break;
                                                    }
                                                }
                                            }
                                        }
                                        else
                                        {
                                            WebtelError.LogInfo(MessageManager.getMessage(1009));
                                        }
                                    }
                                }

                                if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1009))
                                {
                                    break;
                                }
                            }
                        }
                        else
                        {
                            WebtelError.LogInfo(MessageManager.getMessage(1009));
                        }
                    }
                    else
                    {
                        WebtelError.LogInfo(MessageManager.getMessage(1009));
                    }
                }
                catch (Exception ex)
                {
                    WebtelError.LogInfo(ex.Message);
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                }
                finally
                {
                    if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1100))
                    {
                        blnStatus = SqlDbUtil.CommitTransaction();
                    }
                    else
                    {
                        WebtelError.LogInfo("ROLLBACK TRANSACTION");
                        bool ooa = SqlDbUtil.RollBackTransaction();
                        blnStatus = false;
                    }
                    //clean up connection

                    bool oo = SqlDbUtil.CloseConnection();

                    //clean up connections
                    SqlDbUtil = null;
                    cmd = null;
                }
            }
            return blnStatus;
        }

        /// <summary>
        /// Returns the commit result boxed as object, not a row id, so callers must unbox it to
        /// bool. The MySql branch builds commands with SaveEntity, while the MsSql branch uses
        /// SetObjInsert, the same builder as the insert methods above. Otherwise the two-level
        /// flow, the PID hand-off and the commit rule match InsertNew.
        /// </summary>
        public object Insert(List<EntityPChild> objEntity, ref WebtelException.WebtelException webexception)
        {
            long MaxId = 0, returnval = 0;
            bool blnStatus = false;
            EntityBaseNew ObjEntityBase;

            //********** MYSQL Queries ********************
            if (AppDatabasetype == DatabaseType.MySql)
            {
                try
                {
                    WebtelError = webexception;
                    if (mysqlcon.SetConnection())
                    {
                        if (mysqlcon.StartTransaction())
                        {
                            WebtelError.LogInfo("START TRANSACTION");
                            foreach (var mysqlobjchild in objEntity)
                            {
                                ObjEntityBase = mysqlobjchild.GetEntityBase();
                                if (ObjEntityBase != null)
                                {
                                    MySqlCmd = new MySqlCommand();
                                    // SaveEntity builds the command for both parent and children
                                    // here, where InsertNew uses UpdateEntity. A false return
                                    // passes the parent over silently.
                                    if (MySqlDatabaseSetup.SaveEntity(ObjEntityBase, ref MySqlCmd))
                                    {
                                        bool oo = long.TryParse(Convert.ToString(mysqlcon.GetReturnValue(mysqlcon.ExecuteScalarSP(ref MySqlCmd))), out MaxId);

                                        if (MaxId > 0)
                                        {
                                            WebtelError.LogInfo(MessageManager.getMessage(1100));
                                            WebtelError.LogInfo(MaxId);

                                            foreach (EntityBaseNew s in mysqlobjchild.ChildCollection)
                                            {
                                                // PID is set on every child before SaveEntity builds
                                                // its command, so the child row refers to the parent
                                                // written just above.
                                                s.PID = MaxId;
                                                MySqlCmd = new MySqlCommand();
                                                if (MySqlDatabaseSetup.SaveEntity(s, ref MySqlCmd))
                                                {
                                                    bool ooa = long.TryParse(Convert.ToString(mysqlcon.GetReturnValue(mysqlcon.ExecuteScalarSP(ref MySqlCmd))), out returnval);
                                                    if (returnval == 0)
                                                    {
                                                        WebtelError.LogInfo(MessageManager.getMessage(1009));
                                                        break;
                                                    }
                                                }
                                            }
                                        }
                                        else
                                        {
                                            WebtelError.LogInfo(MessageManager.getMessage(1009));
                                        }
                                    }
                                }

                                if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1009))
                                {
                                    break;
                                }
                            }
                        }
                        else
                        {
                            WebtelError.LogInfo(MessageManager.getMessage(1009));
                        }
                    }
                    else
                    {
                        WebtelError.LogInfo(MessageManager.getMessage(1009));
                    }
                }
                catch (Exception ex)
                {
                    WebtelError.LogInfo(ex.Message);
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                }
                finally
                {
                    if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1100))
                    {
                        blnStatus = mysqlcon.CommitTransaction();
                    }
                    else
                    {
                        WebtelError.LogInfo("ROLLBACK TRANSACTION");
                        bool ooa = mysqlcon.RollBackTransaction();
                        blnStatus = false;
                    }
                    //clean up connection

                    bool oo = mysqlcon.CloseConnection();

                    //clean up connections
                    mysqlcon = null;
                    MySqlCmd = null;
                }
            }

            ////********** MSSQL Queries ********************
            if (AppDatabasetype == DatabaseType.MsSql)
            {
                try
                {
                    WebtelError = webexception;
                    if (SqlDbUtil.SetConnection())
                    {
                        if (SqlDbUtil.StartTransaction())
                        {
                            WebtelError.LogInfo("START TRANSACTION");
                            foreach (var objchild in objEntity)
                            {
                                ObjEntityBase = objchild.GetEntityBase();
                                if (ObjEntityBase != null)
                                {
                                    cmd = new SqlCommand();
                                    // The MsSql branch builds commands with SetObjInsert for
                                    // parents and children alike.
                                    if (SetupDALC.SetObjInsert(ObjEntityBase, ref cmd))
                                    {
                                        bool oo = long.TryParse(Convert.ToString(SqlDbUtil.GetReturnValue(SqlDbUtil.ExecuteScalarSP(ref cmd))), out MaxId);

                                        if (MaxId > 0)
                                        {
                                            WebtelError.LogInfo(MessageManager.getMessage(1100));
                                            WebtelError.LogInfo(MaxId);

                                            foreach (EntityBaseNew s in objchild.ChildCollection)
                                            {
                                                s.PID = MaxId;
                                                cmd = new SqlCommand();
                                                if (SetupDALC.SetObjInsert(s, ref cmd))
                                                {
                                                    bool ooa = long.TryParse(Convert.ToString(SqlDbUtil.GetReturnValue(SqlDbUtil.ExecuteScalarSP(ref cmd))), out returnval);
                                                    if (returnval == 0)
                                                    {
                                                        WebtelError.LogInfo(MessageManager.getMessage(1009));
                                                        break;
                                                    }
                                                }
                                            }
                                        }
                                        else
                                        {
                                            WebtelError.LogInfo(MessageManager.getMessage(1009));
                                        }
                                    }
                                }

                                if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1009))
                                {
                                    break;
                                }
                            }
                        }
                        else
                        {
                            WebtelError.LogInfo(MessageManager.getMessage(1009));
                        }
                    }
                    else
                    {
                        WebtelError.LogInfo(MessageManager.getMessage(1009));
                    }
                }
                catch (Exception ex)
                {
                    WebtelError.LogInfo(ex.Message);
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                }
                finally
                {
                    if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1100))
                    {
                        blnStatus = SqlDbUtil.CommitTransaction();
                    }
                    else
                    {
                        WebtelError.LogInfo("ROLLBACK TRANSACTION");
                        bool ooa = SqlDbUtil.RollBackTransaction();
                        blnStatus = false;
                    }
                    //clean up connection

                    bool oo = SqlDbUtil.CloseConnection();

                    //clean up connections
                    SqlDbUtil = null;
                    cmd = null;
                }
            }
            // blnStatus is boxed to object on return, so the result is a boxed bool on every path.
            return blnStatus;
        }

        /// <summary>
        /// Deletes each parent entity, then the rows for its ChildCollection by the parent's id,
        /// all in one transaction. A parent counts as deleted only if its command affects at least
        /// one row. A parent that affects none logs 1009 and ends the whole loop, so the
        /// transaction rolls back. Child deletes are not checked for row count, so a parent with no
        /// child rows still succeeds.
        /// </summary>
        public bool Delete(List<EntityPChild> objEntity, ref WebtelException.WebtelException webexception)
        {
            bool blnStatus = false;
            // Holds the deleted parent's own id, taken from GetID() rather than from the database,
            // and is passed to each child delete.
            long returnval = 0;
            EntityBaseNew ObjEntityBase;

            //********** MYSQL Queries ********************
            if (AppDatabasetype == DatabaseType.MySql)
            {
                try
                {
                    WebtelError = webexception;
                    if (mysqlcon.SetConnection())
                    {
                        if (mysqlcon.StartTransaction())
                        {
                            WebtelError.LogInfo("START TRANSACTION");
                            foreach (var mysqlobjchild in objEntity)
                            {
                                ObjEntityBase = mysqlobjchild.GetEntityBase();
                                if (ObjEntityBase != null)
                                {
                                    MySqlCmd = new MySqlCommand();
                                    // If DeleteEntity cannot build a command, the parent and its
                                    // children are passed over without logging.
                                    if (MySqlDatabaseSetup.DeleteEntity(ObjEntityBase, ref MySqlCmd))
                                    {
                                        if (mysqlcon.ExecuteNonQuery(MySqlCmd) > 0)
                                        {
                                            // The id comes from the entity itself because a delete
                                            // returns only a row count. For example, deleting
                                            // parent 57 passes 57 to DeleteEntityById for each
                                            // child.
                                            returnval = ObjEntityBase.GetID();
                                            WebtelError.LogInfo(MessageManager.getMessage(1100));
                                            WebtelError.LogInfo(returnval);

                                            // Read right after 1100 is logged; the child deletes
                                            // run only when the error object reports 1100 at this
                                            // point.
                                            if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1100))
                                            {
                                                foreach (EntityBaseNew s in mysqlobjchild.ChildCollection)
                                                {
                                                    MySqlCmd = new MySqlCommand();
                                                    if (MySqlDatabaseSetup.DeleteEntityById(s, ref MySqlCmd, returnval))
                                                    {
                                                        // The affected row count is kept in g and not
                                                        // compared, so a child delete that removes nothing
                                                        // is not a failure.
                                                        System.Int32 g = mysqlcon.ExecuteNonQuery(MySqlCmd);

                                                        // A 1009 recorded during a child delete stops the
                                                        // remaining children, and the outer check then stops
                                                        // further parents.
                                                        if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1009))
                                                        {
                                                            break;
                                                        }
                                                    }
                                                }
                                            }
                                        }
                                        else
                                        {
                                            WebtelError.LogInfo(MessageManager.getMessage(1009));
                                            // A parent delete that affects zero rows, such as one
                                            // whose row is already gone, ends the loop and leads
                                            // to rollback.
                                            break;
                                        }
                                    }
                                }

                                if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1009))
                                {
                                    break;
                                }
                            }
                        }
                        else
                        {
                            WebtelError.LogInfo(MessageManager.getMessage(1009));
                        }
                    }
                    else
                    {
                        WebtelError.LogInfo(MessageManager.getMessage(1009));
                    }
                }
                catch (Exception ex)
                {
                    WebtelError.LogInfo(ex.Message);
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                }
                finally
                {
                    // Even when every delete ran, the transaction is committed only if the error
                    // object's final status is 1100.
                    if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1100))
                    {
                        blnStatus = mysqlcon.CommitTransaction();
                    }
                    else
                    {
                        WebtelError.LogInfo("ROLLBACK TRANSACTION");
                        bool ooa = mysqlcon.RollBackTransaction();
                        blnStatus = false;
                    }
                    //clean up connection

                    bool oo = mysqlcon.CloseConnection();

                    //clean up connections
                    mysqlcon = null;
                    MySqlCmd = null;
                }
            }

            ////********** MSSQL Queries ********************
            if (AppDatabasetype == DatabaseType.MsSql)
            {
                try
                {
                    WebtelError = webexception;
                    if (SqlDbUtil.SetConnection())
                    {
                        if (SqlDbUtil.StartTransaction())
                        {
                            WebtelError.LogInfo("START TRANSACTION");
                            foreach (var objchild in objEntity)
                            {
                                ObjEntityBase = objchild.GetEntityBase();
                                if (ObjEntityBase != null)
                                {
                                    cmd = new SqlCommand();
                                    // SetObjDelete builds the parent command. Its three-argument
                                    // overload below builds each child command from the parent id.
                                    if (SetupDALC.SetObjDelete(ObjEntityBase, ref cmd))
                                    {
                                        if (SqlDbUtil.ExecuteNonQuery(cmd) > 0)
                                        {
                                            returnval = ObjEntityBase.GetID();
                                            WebtelError.LogInfo(MessageManager.getMessage(1100));
                                            WebtelError.LogInfo(returnval);

                                            if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1100))
                                            {
                                                foreach (EntityBaseNew s in objchild.ChildCollection)
                                                {
                                                    cmd = new SqlCommand();
                                                    // This overload takes the parent id as a separate
                                                    // argument, as DeleteEntityById does on MySql.
                                                    if (SetupDALC.SetObjDelete(s, ref cmd, returnval))
                                                    {
                                                        System.Int32 g = SqlDbUtil.ExecuteNonQuery(cmd);

                                                        if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1009))
                                                        {
                                                            break;
                                                        }
                                                    }
                                                }
                                            }
                                        }
                                        else
                                        {
                                            WebtelError.LogInfo(MessageManager.getMessage(1009));
                                            break;
                                        }
                                    }
                                }

                                if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1009))
                                {
                                    break;
                                }
                            }
                        }
                        else
                        {
                            WebtelError.LogInfo(MessageManager.getMessage(1009));
                        }
                    }
                    else
                    {
                        WebtelError.LogInfo(MessageManager.getMessage(1009));
                    }
                }
                catch (Exception ex)
                {
                    WebtelError.LogInfo(ex.Message);
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                }
                finally
                {
                    if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1100))
                    {
                        blnStatus = SqlDbUtil.CommitTransaction();
                    }
                    else
                    {
                        WebtelError.LogInfo("ROLLBACK TRANSACTION");
                        bool ooa = SqlDbUtil.RollBackTransaction();
                        blnStatus = false;
                    }
                    //clean up connection

                    bool oo = SqlDbUtil.CloseConnection();

                    //clean up connections
                    SqlDbUtil = null;
                    cmd = null;
                }
            }
            return blnStatus;
        }

        /// <summary>
        /// Runs one caller-built SQL statement as plain text. No transaction is started here, and
        /// no parameters are added: the text goes to the database unchanged. Returns true only when
        /// at least one row is affected. A statement that affects zero rows returns false without
        /// logging 1009.
        /// </summary>
        public bool Delete(string Query, ref WebtelException.WebtelException webexception)
        {
            bool success = false;
            WebtelError = webexception;

            //********** MYSQL Queries ********************
            if (AppDatabasetype == DatabaseType.MySql)
            {
                try
                {
                    // If SetConnection returns false, nothing runs, nothing is logged and false is
                    // returned.
                    if (mysqlcon.SetConnection())
                    {
                        MySqlCmd = new MySqlCommand();
                        MySqlCmd.CommandType = CommandType.Text;
                        MySqlCmd.CommandText = Query;
                        if (mysqlcon.ExecuteNonQuery(MySqlCmd) > 0)
                        {
                            WebtelError.LogInfo(MessageManager.getMessage(1100));
                            success = true;
                        }
                    }
                }
                catch (Exception ex)
                {
                    // An exception logs 1009 before the exception text, the reverse of the order
                    // used by the entity methods above.
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                    WebtelError.LogInfo(ex.Message);
                }
                finally
                {
                    bool oo = mysqlcon.CloseConnection();

                    //clean up connections
                    mysqlcon = null;
                    MySqlCmd = null;
                }
            }

            //********** MSSQL Queries ********************
            if (AppDatabasetype == DatabaseType.MsSql)
            {
                try
                {
                    if (SqlDbUtil.SetConnection())
                    {
                        cmd = new SqlCommand();
                        cmd.CommandType = CommandType.Text;
                        cmd.CommandText = Query;
                        if (SqlDbUtil.ExecuteNonQuery(cmd) > 0)
                        {
                            WebtelError.LogInfo(MessageManager.getMessage(1100));
                            success = true;
                        }
                    }
                }
                catch (Exception ex)
                {
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                    WebtelError.LogInfo(ex.Message);
                }
                finally
                {
                    bool oo = SqlDbUtil.CloseConnection();

                    //clean up connections
                    SqlDbUtil = null;
                    cmd = null;
                }
            }
            // False if the statement threw, affected no rows, or the connection could not be
            // opened.
            return success;
        }

        /// <summary>
        /// Runs each statement in the list, in order, inside one transaction. Row counts are
        /// ignored: every statement that runs without throwing logs 1100 and sets success, so a
        /// statement that deletes nothing still counts. An exception in any statement logs 1009,
        /// and the finally block rolls back all of them.
        /// </summary>
        public bool Delete(List<string> DelQueryList, ref WebtelException.WebtelException webexception)
        {
            bool success = false;
            WebtelError = webexception;

            if (AppDatabasetype == DatabaseType.MySql)
            {
                //********** MYSQL Queries ********************
                try
                {
                    if (mysqlcon.SetConnection())
                    {
                        if (mysqlcon.StartTransaction())
                        {
                            foreach (string Query in DelQueryList)
                            {
                                MySqlCmd = new MySqlCommand();
                                MySqlCmd.CommandType = CommandType.Text;
                                MySqlCmd.CommandText = Query;
                                Int32 countDelete = mysqlcon.ExecuteNonQuery(MySqlCmd);
                                WebtelError.LogInfo(MessageManager.getMessage(1100));
                                success = true;
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                    WebtelError.LogInfo(ex.Message);
                }
                finally
                {
                    // For an empty list success stays false, yet the commit branch can still be
                    // taken if the error object already reported 1100; the return value is then
                    // false.
                    if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1100))
                    {
                        bool ooa = mysqlcon.CommitTransaction();
                    }
                    else
                    {
                        WebtelError.LogInfo("ROLLBACK TRANSACTION");
                        bool ooa = mysqlcon.RollBackTransaction();
                        // A rollback forces the return value to false even when some statements
                        // had already run.
                        success = false;
                    }
                    bool oo = mysqlcon.CloseConnection();

                    //clean up connections
                    mysqlcon = null;
                    MySqlCmd = null;
                }
            }

            ////********** MSSQL Queries ********************
            if (AppDatabasetype == DatabaseType.MsSql)
            {
                try
                {
                    if (SqlDbUtil.SetConnection())
                    {
                        if (SqlDbUtil.StartTransaction())
                        {
                            // Same loop as on MySql: any exception ends it, and the finally block
                            // rolls back the batch.
                            foreach (string Query in DelQueryList)
                            {
                                cmd = new SqlCommand();
                                cmd.CommandType = CommandType.Text;
                                cmd.CommandText = Query;
                                Int32 countDelete = SqlDbUtil.ExecuteNonQuery(cmd);
                                WebtelError.LogInfo(MessageManager.getMessage(1100));
                                success = true;
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                    WebtelError.LogInfo(ex.Message);
                }
                finally
                {
                    if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1100))
                    {
                        bool ooa = SqlDbUtil.CommitTransaction();
                    }
                    else
                    {
                        WebtelError.LogInfo("ROLLBACK TRANSACTION");
                        bool ooa = SqlDbUtil.RollBackTransaction();
                        success = false;
                    }
                    bool oo = SqlDbUtil.CloseConnection();

                    //clean up connections
                    SqlDbUtil = null;
                    cmd = null;
                }
            }

            return success;
        }

        /// <summary>
        /// Same transaction rule as the List&lt;string&gt; overload, but each element is converted
        /// with Convert.ToString, so any object is accepted and a null element becomes an empty
        /// string. After each statement, 1100 is logged only when StaticChecks.isNotNull, given the
        /// current message and message 1009, returns true.
        /// </summary>
        public bool Delete(ArrayList DelQueryList, ref WebtelException.WebtelException webexception)
        {
            bool success = false;
            WebtelError = webexception;

            //********** MYSQL Queries ********************
            if (AppDatabasetype == DatabaseType.MySql)
            {
                try
                {
                    if (mysqlcon.SetConnection())
                    {
                        if (mysqlcon.StartTransaction())
                        {
                            // A while loop with an explicit index. i advances at the end of each
                            // pass, so a statement that throws leaves the loop at its own index.
                            int i = 0;
                            while (i < DelQueryList.Count)
                            {
                                MySqlCmd = new MySqlCommand();
                                MySqlCmd.CommandType = CommandType.Text;
                                MySqlCmd.CommandText = Convert.ToString(DelQueryList[i]);
                                Int32 countDelete = mysqlcon.ExecuteNonQuery(MySqlCmd);
                                // webexception and WebtelError refer to the same object, assigned
                                // at the top of the method, so this reads the status left by the
                                // statement just run.
                                if (StaticChecks.isNotNull(webexception.getExceptionMessage(), MessageManager.getMessage(1009)))
                                {
                                    WebtelError.LogInfo(MessageManager.getMessage(1100));
                                }
                                // success is set even when the guard above did not log 1100. The
                                // final result still comes from the commit decision in the finally
                                // block.
                                success = true;
                                i = i + 1;
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                    WebtelError.LogInfo(ex.Message);
                }
                finally
                {
                    if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1100))
                    {
                        bool ooa = mysqlcon.CommitTransaction();
                    }
                    else
                    {
                        WebtelError.LogInfo("ROLLBACK TRANSACTION");
                        bool ooa = mysqlcon.RollBackTransaction();
                        success = false;
                    }
                    bool oo = mysqlcon.CloseConnection();

                    //clean up connections
                    mysqlcon = null;
                    MySqlCmd = null;
                }
            }

            ////********** MSSQL Queries ********************
            if (AppDatabasetype == DatabaseType.MsSql)
            {
                try
                {
                    if (SqlDbUtil.SetConnection())
                    {
                        if (SqlDbUtil.StartTransaction())
                        {
                            int i = 0;
                            while (i < DelQueryList.Count)
                            {
                                cmd = new SqlCommand();
                                cmd.CommandType = CommandType.Text;
                                cmd.CommandText = Convert.ToString(DelQueryList[i]);
                                Int32 countDelete = SqlDbUtil.ExecuteNonQuery(cmd);
                                if (StaticChecks.isNotNull(webexception.getExceptionMessage(), MessageManager.getMessage(1009)))
                                {
                                    WebtelError.LogInfo(MessageManager.getMessage(1100));
                                }
                                success = true;
                                i = i + 1;
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                    WebtelError.LogInfo(ex.Message);
                }
                finally
                {
                    if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1100))
                    {
                        bool ooa = SqlDbUtil.CommitTransaction();
                    }
                    else
                    {
                        WebtelError.LogInfo("ROLLBACK TRANSACTION");
                        bool ooa = SqlDbUtil.RollBackTransaction();
                        success = false;
                    }
                    bool oo = SqlDbUtil.CloseConnection();

                    //clean up connections
                    SqlDbUtil = null;
                    cmd = null;
                }
            }

            return success;
        }

        /// <summary>
        /// Like Delete(ArrayList), except that the MySql branch runs each statement through
        /// ExecuteNonQueryDuplicate, passing the utility object itself along with the command. The
        /// MsSql branch is the same as in Delete(ArrayList), including the commit rule and the
        /// isNotNull guard.
        /// </summary>
        public bool DeleteDuplicate(ArrayList DelQueryList, ref WebtelException.WebtelException webexception)
        {
            bool success = false;
            WebtelError = webexception;

            //********** MYSQL Queries ********************
            if (AppDatabasetype == DatabaseType.MySql)
            {
                try
                {
                    if (mysqlcon.SetConnection())
                    {
                        if (mysqlcon.StartTransaction())
                        {
                            int i = 0;
                            while (i < DelQueryList.Count)
                            {
                                MySqlCommand mysqlcmd1 = new MySqlCommand();
                                MySqlCmd = new MySqlCommand();
                                MySqlCmd.CommandType = CommandType.Text;
                                MySqlCmd.CommandText = Convert.ToString(DelQueryList[i]);
                                Int32 countDelete = mysqlcon.ExecuteNonQueryDuplicate(mysqlcon, MySqlCmd);
                                if (StaticChecks.isNotNull(webexception.getExceptionMessage(), MessageManager.getMessage(1009)))
                                {
                                    WebtelError.LogInfo(MessageManager.getMessage(1100));
                                }
                                success = true;
                                i = i + 1;
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                    WebtelError.LogInfo(ex.Message);
                }
                finally
                {
                    if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1100))
                    {
                        bool ooa = mysqlcon.CommitTransaction();
                    }
                    else
                    {
                        WebtelError.LogInfo("ROLLBACK TRANSACTION");
                        bool ooa = mysqlcon.RollBackTransaction();
                        success = false;
                    }
                    bool oo = mysqlcon.CloseConnection();

                    //clean up connections
                    mysqlcon = null;
                    MySqlCmd = null;
                }
            }

            ////********** MSSQL Queries ********************
            if (AppDatabasetype == DatabaseType.MsSql)
            {
                try
                {
                    if (SqlDbUtil.SetConnection())
                    {
                        if (SqlDbUtil.StartTransaction())
                        {
                            int i = 0;
                            while (i < DelQueryList.Count)
                            {
                                cmd = new SqlCommand();
                                cmd.CommandType = CommandType.Text;
                                cmd.CommandText = Convert.ToString(DelQueryList[i]);
                                Int32 countDelete = SqlDbUtil.ExecuteNonQuery(cmd);
                                if (StaticChecks.isNotNull(webexception.getExceptionMessage(), MessageManager.getMessage(1009)))
                                {
                                    WebtelError.LogInfo(MessageManager.getMessage(1100));
                                }
                                success = true;
                                i = i + 1;
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                    WebtelError.LogInfo(ex.Message);
                }
                finally
                {
                    if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1100))
                    {
                        bool ooa = SqlDbUtil.CommitTransaction();
                    }
                    else
                    {
                        WebtelError.LogInfo("ROLLBACK TRANSACTION");
                        bool ooa = SqlDbUtil.RollBackTransaction();
                        success = false;
                    }
                    bool oo = SqlDbUtil.CloseConnection();

                    //clean up connections
                    SqlDbUtil = null;
                    cmd = null;
                }
            }

            return success;
        }

        /// <summary>
        /// Runs the query list as one read with no transaction and returns what the setup helper
        /// builds, with QueryTableName passed alongside the queries. If the connection fails or an
        /// exception is thrown before the helper returns, the empty DataSet created at the start is
        /// returned, so callers get an object with no tables rather than null.
        /// </summary>
        public DataSet GetDataSet(List<string> Querylist, List<string> QueryTableName, ref WebtelException.WebtelException webexception)
        {
            System.Data.DataSet tempds = new DataSet();
            WebtelError = webexception;

            //********** MYSQL Queries ********************
            if (AppDatabasetype == DatabaseType.MySql)
            {
                try
                {
                    // A failed SetConnection leaves the empty DataSet and logs nothing, so an
                    // empty result alone does not show whether the read ran.
                    if (mysqlcon.SetConnection())
                    {
                        MySqlCmd = new MySqlCommand();
                        MySqlCmd.CommandType = CommandType.Text;
                        tempds = MySqlDatabaseSetup.GetDataSet(mysqlcon, MySqlCmd, Querylist, QueryTableName);
                        // 1100 is logged whenever the helper returns, even if the DataSet it
                        // returns has no tables.
                        WebtelError.LogInfo(MessageManager.getMessage(1100));
                    }
                }
                catch (Exception ex)
                {
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                    WebtelError.LogInfo(ex.Message);
                }
                finally
                {
                    bool oo = mysqlcon.CloseConnection();

                    //clean up connections
                    mysqlcon = null;
                    MySqlCmd = null;
                }
            }

            ////********** MSSQL Queries ********************
            if (AppDatabasetype == DatabaseType.MsSql)
            {
                try
                {
                    if (SqlDbUtil.SetConnection())
                    {
                        cmd = new SqlCommand();
                        cmd.CommandType = CommandType.Text;
                        // SetupDALC receives SqlDbUtil and the cmd just created, with the
                        // connection already opened above.
                        tempds = SetupDALC.GetDataSet(SqlDbUtil, cmd, Querylist, QueryTableName);
                        WebtelError.LogInfo(MessageManager.getMessage(1100));
                    }
                }
                catch (Exception ex)
                {
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                    WebtelError.LogInfo(ex.Message);
                }
                finally
                {
                    bool oo = SqlDbUtil.CloseConnection();

                    //clean up connections
                    SqlDbUtil = null;
                    cmd = null;
                }
            }

            return tempds;
        }

        /// <summary>
        /// Dictionary overload: the helpers receive the whole dictionary, and on MySql the error
        /// object is passed down as well. Unlike the list overload, this method logs no 1100
        /// itself, so after a successful read the status is whatever the helper left.
        /// </summary>
        public DataSet GetDataSet(Dictionary<string,string> lstQuery, ref WebtelException.WebtelException webexception)
        {
            System.Data.DataSet tempds = new DataSet();
            WebtelError = webexception;

            //********** MYSQL Queries ********************
            if (AppDatabasetype == DatabaseType.MySql)
            {
                try
                {
                    if (mysqlcon.SetConnection())
                    {
                        MySqlCmd = new MySqlCommand();
                        MySqlCmd.CommandType = CommandType.Text;
                        // webexception is passed to the helper so it can record its own status on
                        // the caller's object.
                        tempds = MySqlDatabaseSetup.GetDataSet(mysqlcon, MySqlCmd, lstQuery,webexception);
                    }
                }
                catch (Exception ex)
                {
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                    WebtelError.LogInfo(ex.Message);
                }
                finally
                {
                    bool oo = mysqlcon.CloseConnection();

                    //clean up connections
                    mysqlcon = null;
                    MySqlCmd = null;
                }
            }

            ////********** MSSQL Queries ********************
            if (AppDatabasetype == DatabaseType.MsSql)
            {
                try
                {
                    if (SqlDbUtil.SetConnection())
                    {
                        cmd = new SqlCommand();
                        cmd.CommandType = CommandType.Text;
                        tempds = SetupDALC.GetDataSet(SqlDbUtil, cmd, lstQuery);
                    }
                }
                catch (Exception ex)
                {
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                    WebtelError.LogInfo(ex.Message);
                }
                finally
                {
                    bool oo = SqlDbUtil.CloseConnection();

                    //clean up connections
                    SqlDbUtil = null;
                    cmd = null;
                }
            }
            // Set on every return path, including the empty DataSet returned after a failure, so
            // binary serialization of the result writes XML.
            tempds.RemotingFormat = SerializationFormat.Xml; 
            return tempds;
        }

        /// <summary>
        /// Runs a stored procedure by name with no parameters and returns its result sets.
        /// CommandType is StoredProcedure, so ProcName must be a procedure name, not SQL text. 1100
        /// is logged once the helper returns.
        /// </summary>
        public DataSet GetDataSet(String ProcName, ref WebtelException.WebtelException webexception)
        {
            System.Data.DataSet tempds = new DataSet();
            WebtelError = webexception;

            //********** MYSQL Queries ********************
            if (AppDatabasetype == DatabaseType.MySql)
            {
                try
                {
                    if (mysqlcon.SetConnection())
                    {
                        MySqlCmd = new MySqlCommand();
                        // With StoredProcedure as the command type, the provider treats
                        // CommandText as a procedure name rather than a statement.
                        MySqlCmd.CommandType = CommandType.StoredProcedure;
                        MySqlCmd.CommandText = ProcName;
                        tempds = MySqlDatabaseSetup.GetDataSet(mysqlcon, MySqlCmd, webexception);
                        WebtelError.LogInfo(MessageManager.getMessage(1100));
                    }
                }
                catch (Exception ex)
                {
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                    WebtelError.LogInfo(ex.Message);
                }
                finally
                {
                    bool oo = mysqlcon.CloseConnection();

                    //clean up connections
                    mysqlcon = null;
                    MySqlCmd = null;
                }
            }

            ////********** MSSQL Queries ********************
            if (AppDatabasetype == DatabaseType.MsSql)
            {
                try
                {
                    if (SqlDbUtil.SetConnection())
                    {
                        cmd = new SqlCommand();
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.CommandText = ProcName;
                        tempds = SetupDALC.GetDataSet(SqlDbUtil, cmd);
                        WebtelError.LogInfo(MessageManager.getMessage(1100));
                    }
                }
                catch (Exception ex)
                {
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                    WebtelError.LogInfo(ex.Message);
                }
                finally
                {
                    bool oo = SqlDbUtil.CloseConnection();

                    //clean up connections
                    SqlDbUtil = null;
                    SqlDbUtil = null;
                }
            }
            tempds.RemotingFormat = SerializationFormat.Xml; 
            return tempds;
        }

        /// <summary>
        /// MySql only: it uses mysqlcon whatever AppDatabasetype holds, so the instance must have
        /// been built for MySql. Runs the named procedure with the caller's parameters and no
        /// transaction, and returns the helper's DataSet, or an empty one on failure.
        /// </summary>
        public DataSet ExecuteProcedure(String ProcedureName, List<MySqlParameter> _ParameterList, ref WebtelException.WebtelException webexception)
        {
            System.Data.DataSet tempds = new DataSet();
            WebtelError = webexception;

            //********** MYSQL Queries ********************
            try
            {
                if (mysqlcon.SetConnection())
                {

                    MySqlCmd = new MySqlCommand();

                    // The helper receives the procedure name and parameter list separately and
                    // builds the call on the new command.
                    tempds = MySqlDatabaseSetup.GetDataSet(mysqlcon, MySqlCmd, ProcedureName, _ParameterList);

                    // 1100 is logged only when StaticChecks.isNotNull, given the current message
                    // and message 1009, returns true.
                    if (StaticChecks.isNotNull(WebtelError.getExceptionMessage(), MessageManager.getMessage(1009)))
                    {
                        WebtelError.LogInfo(MessageManager.getMessage(1100));
                    }
                }
            }
            catch (Exception ex)
            {
                WebtelError.LogInfo(MessageManager.getMessage(1009));
                WebtelError.LogInfo(ex.Message);
            }
            finally
            {
                bool oo = mysqlcon.CloseConnection();

                //clean up connections
                mysqlcon = null;
                MySqlCmd = null;
            }

            tempds.RemotingFormat = SerializationFormat.Xml; 
            return tempds;
        }

        /// <summary>
        /// Calls the named procedure once per entry in MERGEPARTY, all in one MySql transaction.
        /// Each call gets the same assessee, premise and primary party and the next merge party id.
        /// For example, MERGEPARTY [5, 9] makes two calls, with p_MergePartyId 5 and then 9. Only
        /// the DataSet from the last call is returned, and an empty list makes no call and returns
        /// an empty DataSet.
        /// </summary>
        public DataSet ExecuteProcedure1(String ProcedureName, long Assesseeid, long PremiseId, int PRIMAYPARTY, List<int> MERGEPARTY, ref WebtelException.WebtelException webexception)
        {
            System.Data.DataSet tempds = new DataSet();
            WebtelError = webexception;

            //********** MYSQL Queries ********************
            try
            {
                // && short-circuits, so StartTransaction runs only after SetConnection succeeds. A
                // false from either skips the calls, the commit and the rollback.
                if (mysqlcon.SetConnection() && mysqlcon.StartTransaction())
                {
                    int i = 0;
                    while (i < MERGEPARTY.Count)
                    {
                        // The parameter list is rebuilt for every merge party, so no parameter
                        // objects are shared between calls.
                        List<MySqlParameter> _ParameterList = new List<MySqlParameter>();
                        _ParameterList.Add(new MySqlParameter("p_Assesseeid", Assesseeid));
                        _ParameterList.Add(new MySqlParameter("p_PropertyId", PremiseId));
                        _ParameterList.Add(new MySqlParameter("p_PrimaryPartyId", PRIMAYPARTY));
                        _ParameterList.Add(new MySqlParameter("p_MergePartyId", MERGEPARTY[i]));
                        
                        MySqlCmd = new MySqlCommand();
                        tempds = new DataSet();
                        tempds = MySqlDatabaseSetup.GetDataSet(mysqlcon, MySqlCmd, ProcedureName, _ParameterList);
                        i = i + 1;
                    }


                    // Commit or rollback is decided once, after all calls, from the error object's
                    // status, so the calls are kept or undone as a group.
                    if (StaticChecks.isNotNull(WebtelError.getExceptionMessage(), MessageManager.getMessage(1009)))
                    {
                        bool oo1 = mysqlcon.CommitTransaction();
                        WebtelError.LogInfo(MessageManager.getMessage(1100));
                    }
                    else
                    {
                        bool oo2 = mysqlcon.RollBackTransaction();
                    }
                }
            }
            catch (Exception ex)
            {
                // An exception rolls back here in the catch block; the finally block below only
                // closes the connection.
                bool oo3 = mysqlcon.RollBackTransaction();
                WebtelError.LogInfo(MessageManager.getMessage(1009));
                WebtelError.LogInfo(ex.Message);
            }
            finally
            {
                bool oo = mysqlcon.CloseConnection();

                //clean up connections
                mysqlcon = null;
                MySqlCmd = null;
            }

            return tempds;
        }

        /// <summary>
        /// MsSql counterpart of ExecuteProcedure. It uses SqlDbUtil whatever AppDatabasetype holds,
        /// runs without a transaction, and logs 1100 unconditionally once the helper returns.
        /// </summary>
        public DataSet ExecuteProcedureMsSql(String ProcedureName, List<SqlParameter> _ParameterList, ref WebtelException.WebtelException webexception)
        {
            System.Data.DataSet tempds = new DataSet();
            WebtelError = webexception;

            //********** MSSQL Queries ********************
            try
            {
                if (SqlDbUtil.SetConnection())
                {

                    cmd = new SqlCommand();

                    tempds = SetupDALC.GetDataSet(SqlDbUtil, cmd, ProcedureName, _ParameterList);

                    WebtelError.LogInfo(MessageManager.getMessage(1100));
                }
            }
            catch (Exception ex)
            {
                WebtelError.LogInfo(MessageManager.getMessage(1009));
                WebtelError.LogInfo(ex.Message);
            }
            finally
            {
                bool oo = SqlDbUtil.CloseConnection();

                //clean up connections
                SqlDbUtil = null;
                cmd = null;
            }

            tempds.RemotingFormat = SerializationFormat.Xml; 
            return tempds;
        }

        /// <summary>
        /// Updates each parent and its ChildCollection in one transaction. The MySql branch builds
        /// commands with SaveEntityWithDetails and the MsSql branch with SetObjUpdate. Unlike the
        /// insert methods, children do not receive the parent's PID here, so each child must
        /// already carry its own keys. A parent result above zero and a nonzero child result count
        /// as success.
        /// </summary>
        public bool UpdateNew(List<EntityPChild> objEntity, ref WebtelException.WebtelException webexception)
        {
            long returnval = 0, MaxId = 0;
            bool blnStatus = false;
            EntityBaseNew ObjEntityBase;

            //********** MYSQL Queries ********************
            if (AppDatabasetype == DatabaseType.MySql)
            {
                try
                {
                    WebtelError = webexception;
                    if (mysqlcon.SetConnection())
                    {
                        if (mysqlcon.StartTransaction())
                        {
                            WebtelError.LogInfo("START TRANSACTION");
                            foreach (var mysqlobjchild in objEntity)
                            {
                                ObjEntityBase = mysqlobjchild.GetEntityBase();
                                if (ObjEntityBase != null)
                                {
                                    MySqlCmd = new MySqlCommand();
                                    // SaveEntityWithDetails builds the parent's command. A false
                                    // return passes the parent and its children over without
                                    // logging.
                                    if (MySqlDatabaseSetup.SaveEntityWithDetails(ObjEntityBase, ref MySqlCmd))
                                    {
                                        bool oo = long.TryParse(Convert.ToString(mysqlcon.GetReturnValue(mysqlcon.ExecuteScalarSP(ref MySqlCmd))), out MaxId);

                                        if (MaxId > 0)
                                        {
                                            WebtelError.LogInfo(MessageManager.getMessage(1100));
                                            WebtelError.LogInfo(MaxId);

                                            // Children are written after their parent. A child
                                            // result of 0 logs 1009 and ends the child loop, and
                                            // the check after the parent block then ends the outer
                                            // loop.
                                            foreach (EntityBaseNew s in mysqlobjchild.ChildCollection)
                                            {
                                                MySqlCmd = new MySqlCommand();
                                                if (MySqlDatabaseSetup.SaveEntityWithDetails(s, ref MySqlCmd))
                                                {
                                                    bool ooa = long.TryParse(Convert.ToString(mysqlcon.GetReturnValue(mysqlcon.ExecuteScalarSP(ref MySqlCmd))), out returnval);
                                                    if (returnval == 0)
                                                    {
                                                        WebtelError.LogInfo(MessageManager.getMessage(1009));
                                                        break;
                                                    }
                                                }
                                            }
                                        }
                                        else
                                        {
                                            WebtelError.LogInfo(MessageManager.getMessage(1009));
                                        }
                                    }
                                }

                                if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1009))
                                {
                                    break;
                                }
                            }
                        }
                        else
                        {
                            WebtelError.LogInfo(MessageManager.getMessage(1009));
                        }
                    }
                    else
                    {
                        WebtelError.LogInfo(MessageManager.getMessage(1009));
                    }
                }
                catch (Exception ex)
                {
                    WebtelError.LogInfo(ex.Message);
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                }
                finally
                {
                    if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1100))
                    {
                        blnStatus = mysqlcon.CommitTransaction();
                    }
                    else
                    {
                        WebtelError.LogInfo("ROLLBACK TRANSACTION");
                        bool ooa = mysqlcon.RollBackTransaction();
                        blnStatus = false;
                    }
                    //clean up connection

                    bool oo = mysqlcon.CloseConnection();

                    //clean up connections
                    mysqlcon = null;
                    MySqlCmd = null;
                }
            }
            ////********** MSSQL Queries ********************
            if (AppDatabasetype == DatabaseType.MsSql)
            {
                try
                {
                    WebtelError = webexception;
                    if (SqlDbUtil.SetConnection())
                    {
                        if (SqlDbUtil.StartTransaction())
                        {
                            WebtelError.LogInfo("START TRANSACTION");
                            foreach (var objchild in objEntity)
                            {
                                ObjEntityBase = objchild.GetEntityBase();
                                if (ObjEntityBase != null)
                                {
                                    cmd = new SqlCommand();
                                    // SetObjUpdate is the MsSql builder for both parent and child
                                    // rows.
                                    if (SetupDALC.SetObjUpdate(ObjEntityBase, ref cmd))
                                    {
                                        bool oo = long.TryParse(Convert.ToString(SqlDbUtil.GetReturnValue(SqlDbUtil.ExecuteScalarSP(ref cmd))), out MaxId);

                                        if (MaxId > 0)
                                        {
                                            WebtelError.LogInfo(MessageManager.getMessage(1100));
                                            WebtelError.LogInfo(MaxId);

                                            foreach (EntityBaseNew s in objchild.ChildCollection)
                                            {
                                                cmd = new SqlCommand();
                                                if (SetupDALC.SetObjUpdate(s, ref cmd))
                                                {
                                                    bool ooa = long.TryParse(Convert.ToString(SqlDbUtil.GetReturnValue(SqlDbUtil.ExecuteScalarSP(ref cmd))), out returnval);
                                                    if (returnval == 0)
                                                    {
                                                        WebtelError.LogInfo(MessageManager.getMessage(1009));
                                                        break;
                                                    }
                                                }
                                            }
                                        }
                                        else
                                        {
                                            WebtelError.LogInfo(MessageManager.getMessage(1009));
                                        }
                                    }
                                }

                                if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1009))
                                {
                                    break;
                                }
                            }
                        }
                        else
                        {
                            WebtelError.LogInfo(MessageManager.getMessage(1009));
                        }
                    }
                    else
                    {
                        WebtelError.LogInfo(MessageManager.getMessage(1009));
                    }
                }
                catch (Exception ex)
                {
                    WebtelError.LogInfo(ex.Message);
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                }
                finally
                {
                    if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1100))
                    {
                        blnStatus = SqlDbUtil.CommitTransaction();
                    }
                    else
                    {
                        WebtelError.LogInfo("ROLLBACK TRANSACTION");
                        bool ooa = SqlDbUtil.RollBackTransaction();
                        blnStatus = false;
                    }
                    //clean up connection

                    bool oo = SqlDbUtil.CloseConnection();

                    //clean up connections
                    SqlDbUtil = null;
                    cmd = null;
                }
            }
            return blnStatus;
        }

        /// <summary>
        /// Same as UpdateNew except for where the MySql branch finds children: it walks the entity
        /// base's Child list instead of the EntityPChild's ChildCollection. The MsSql branch below
        /// still walks ChildCollection, so the two engines can visit different child sets for the
        /// same input.
        /// </summary>
        public bool UpdateNewV1(List<EntityPChild> objEntity, ref WebtelException.WebtelException webexception)
        {
            long returnval = 0, MaxId = 0;
            bool blnStatus = false;
            EntityBaseNew ObjEntityBase;

            //********** MYSQL Queries ********************
            if (AppDatabasetype == DatabaseType.MySql)
            {
                try
                {
                    WebtelError = webexception;
                    if (mysqlcon.SetConnection())
                    {
                        if (mysqlcon.StartTransaction())
                        {
                            WebtelError.LogInfo("START TRANSACTION");
                            foreach (var mysqlobjchild in objEntity)
                            {
                                ObjEntityBase = mysqlobjchild.GetEntityBase();
                                if (ObjEntityBase != null)
                                {
                                    MySqlCmd = new MySqlCommand();
                                    if (MySqlDatabaseSetup.SaveEntityWithDetails(ObjEntityBase, ref MySqlCmd))
                                    {
                                        bool oo = long.TryParse(Convert.ToString(mysqlcon.GetReturnValue(mysqlcon.ExecuteScalarSP(ref MySqlCmd))), out MaxId);

                                        if (MaxId > 0)
                                        {
                                            WebtelError.LogInfo(MessageManager.getMessage(1100));
                                            WebtelError.LogInfo(MaxId);

                                            // Child is read from the entity base returned by
                                            // GetEntityBase. A null Child throws, and the catch
                                            // then leads to rollback.
                                            foreach (EntityBaseNew s in ObjEntityBase.Child)
                                            {
                                                MySqlCmd = new MySqlCommand();
                                                if (MySqlDatabaseSetup.SaveEntityWithDetails(s, ref MySqlCmd))
                                                {
                                                    bool ooa = long.TryParse(Convert.ToString(mysqlcon.GetReturnValue(mysqlcon.ExecuteScalarSP(ref MySqlCmd))), out returnval);
                                                    if (returnval == 0)
                                                    {
                                                        WebtelError.LogInfo(MessageManager.getMessage(1009));
                                                        break;
                                                    }
                                                }
                                            }
                                        }
                                        else
                                        {
                                            WebtelError.LogInfo(MessageManager.getMessage(1009));
                                        }
                                    }
                                }

                                if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1009))
                                {
                                    break;
                                }
                            }
                        }
                        else
                        {
                            WebtelError.LogInfo(MessageManager.getMessage(1009));
                        }
                    }
                    else
                    {
                        WebtelError.LogInfo(MessageManager.getMessage(1009));
                    }
                }
                catch (Exception ex)
                {
                    WebtelError.LogInfo(ex.Message);
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                }
                finally
                {
                    if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1100))
                    {
                        blnStatus = mysqlcon.CommitTransaction();
                    }
                    else
                    {
                        WebtelError.LogInfo("ROLLBACK TRANSACTION");
                        bool ooa = mysqlcon.RollBackTransaction();
                        blnStatus = false;
                    }
                    //clean up connection

                    bool oo = mysqlcon.CloseConnection();

                    //clean up connections
                    mysqlcon = null;
                    MySqlCmd = null;
                }
            }
            ////********** MSSQL Queries ********************
            if (AppDatabasetype == DatabaseType.MsSql)
            {
                try
                {
                    WebtelError = webexception;
                    if (SqlDbUtil.SetConnection())
                    {
                        if (SqlDbUtil.StartTransaction())
                        {
                            WebtelError.LogInfo("START TRANSACTION");
                            foreach (var objchild in objEntity)
                            {
                                ObjEntityBase = objchild.GetEntityBase();
                                if (ObjEntityBase != null)
                                {
                                    cmd = new SqlCommand();
                                    if (SetupDALC.SetObjUpdate(ObjEntityBase, ref cmd))
                                    {
                                        bool oo = long.TryParse(Convert.ToString(SqlDbUtil.GetReturnValue(SqlDbUtil.ExecuteScalarSP(ref cmd))), out MaxId);

                                        if (MaxId > 0)
                                        {
                                            WebtelError.LogInfo(MessageManager.getMessage(1100));
                                            WebtelError.LogInfo(MaxId);

                                            foreach (EntityBaseNew s in objchild.ChildCollection)
                                            {
                                                cmd = new SqlCommand();
                                                if (SetupDALC.SetObjUpdate(s, ref cmd))
                                                {
                                                    bool ooa = long.TryParse(Convert.ToString(SqlDbUtil.GetReturnValue(SqlDbUtil.ExecuteScalarSP(ref cmd))), out returnval);
                                                    if (returnval == 0)
                                                    {
                                                        WebtelError.LogInfo(MessageManager.getMessage(1009));
                                                        break;
                                                    }
                                                }
                                            }
                                        }
                                        else
                                        {
                                            WebtelError.LogInfo(MessageManager.getMessage(1009));
                                        }
                                    }
                                }

                                if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1009))
                                {
                                    break;
                                }
                            }
                        }
                        else
                        {
                            WebtelError.LogInfo(MessageManager.getMessage(1009));
                        }
                    }
                    else
                    {
                        WebtelError.LogInfo(MessageManager.getMessage(1009));
                    }
                }
                catch (Exception ex)
                {
                    WebtelError.LogInfo(ex.Message);
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                }
                finally
                {
                    if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1100))
                    {
                        blnStatus = SqlDbUtil.CommitTransaction();
                    }
                    else
                    {
                        WebtelError.LogInfo("ROLLBACK TRANSACTION");
                        bool ooa = SqlDbUtil.RollBackTransaction();
                        blnStatus = false;
                    }
                    //clean up connection

                    bool oo = SqlDbUtil.CloseConnection();

                    //clean up connections
                    SqlDbUtil = null;
                    cmd = null;
                }
            }
            return blnStatus;
        }

        /// <summary>
        /// Runs the named MySql procedure with the caller's parameters and no transaction, and
        /// returns the setup helper's bool. 1100 is logged whenever the helper returns, even when
        /// it returns false, so the status and the return value can differ.
        /// </summary>
        public bool ExecuteProcedureinsert(String ProcedureName, List<MySqlParameter> _ParameterList, ref WebtelException.WebtelException webexception)
        {
            bool result = false;
            WebtelError = webexception;

            //********** MYSQL Queries ********************
            try
            {
                if (mysqlcon.SetConnection())
                {

                    MySqlCmd = new MySqlCommand();

                    // result is exactly what the helper reports; it is not combined with the
                    // logged status.
                    result = MySqlDatabaseSetup.SetProcedureinsert(mysqlcon, MySqlCmd, ProcedureName, _ParameterList);
                    WebtelError.LogInfo(MessageManager.getMessage(1100));
                }
            }
            catch (Exception ex)
            {
                WebtelError.LogInfo(MessageManager.getMessage(1009));
                WebtelError.LogInfo(ex.Message);
            }
            finally
            {
                bool oo = mysqlcon.CloseConnection();

                //clean up connections
                mysqlcon = null;
                MySqlCmd = null;
            }

            return result;
        }

        /// <summary>
        /// MsSql twin of ExecuteProcedureinsert. It uses SqlDbUtil whatever AppDatabasetype holds
        /// and follows the same no-transaction, log-1100-on-return pattern.
        /// </summary>
        public bool ExecuteProcedureinsertMsSql(String ProcedureName, List<SqlParameter> _ParameterList, ref WebtelException.WebtelException webexception)
        {
            bool result = false;
            WebtelError = webexception;

            //********** MSSQL Queries ********************
            try
            {
                if (SqlDbUtil.SetConnection())
                {

                    cmd = new SqlCommand();
                    result = SetupDALC.SetProcedureinsert(SqlDbUtil, cmd, ProcedureName, _ParameterList);
                    WebtelError.LogInfo(MessageManager.getMessage(1100));
                }
            }
            catch (Exception ex)
            {
                WebtelError.LogInfo(MessageManager.getMessage(1009));
                WebtelError.LogInfo(ex.Message);
            }
            finally
            {
                bool oo = SqlDbUtil.CloseConnection();

                //clean up connections
                SqlDbUtil = null;
                cmd = null;
            }

            return result;
        }

        /// <summary>
        /// Runs one caller-built statement as plain text without a transaction. Returns true only
        /// when at least one row changes, so an update that matches no rows returns false and logs
        /// nothing.
        /// </summary>
        public bool Update(string Query, ref WebtelException.WebtelException webexception)
        {
            bool success = false;
            WebtelError = webexception;

            //********** MYSQL Queries ********************
            if (AppDatabasetype == DatabaseType.MySql)
            {
                try
                {
                    if (mysqlcon.SetConnection())
                    {
                        MySqlCmd = new MySqlCommand();
                        MySqlCmd.CommandType = CommandType.Text;
                        MySqlCmd.CommandText = Query;
                        // Zero affected rows, such as a WHERE clause that matches nothing, leaves
                        // success false without any 1009.
                        if (mysqlcon.ExecuteNonQuery(MySqlCmd) > 0)
                        {
                            WebtelError.LogInfo(MessageManager.getMessage(1100));
                            success = true;
                        }
                    }
                }
                catch (Exception ex)
                {
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                    WebtelError.LogInfo(ex.Message);
                }
                finally
                {
                    bool oo = mysqlcon.CloseConnection();

                    //clean up connections
                    mysqlcon = null;
                    MySqlCmd = null;
                }
            }

            ////********** MSSQL Queries ********************
            if (AppDatabasetype == DatabaseType.MsSql)
            {
                try
                {
                    if (SqlDbUtil.SetConnection())
                    {
                        cmd = new SqlCommand();
                        cmd.CommandType = CommandType.Text;
                        cmd.CommandText = Query;
                        if (SqlDbUtil.ExecuteNonQuery(cmd) > 0)
                        {
                            WebtelError.LogInfo(MessageManager.getMessage(1100));
                            success = true;
                        }
                    }
                }
                catch (Exception ex)
                {
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                    WebtelError.LogInfo(ex.Message);
                }
                finally
                {
                    bool oo = SqlDbUtil.CloseConnection();

                    //clean up connections
                    SqlDbUtil = null;
                    cmd = null;
                }
            }
            return success;
        }
        /// <summary>
        /// Runs every statement in order inside one transaction. Each statement that completes logs
        /// 1100 whatever its row count, and any exception rolls back the whole batch. The result is
        /// false after a rollback, and true only if at least one statement ran and the commit
        /// branch was taken.
        /// </summary>
        public bool Update(List<string> QueryList, ref WebtelException.WebtelException webexception)
        {
            bool success = false;
            WebtelError = webexception;

            if (AppDatabasetype == DatabaseType.MySql)
            {
                //********** MYSQL Queries ********************
                try
                {
                    if (mysqlcon.SetConnection())
                    {
                        if (mysqlcon.StartTransaction())
                        {
                            foreach (string Query in QueryList)
                            {
                                MySqlCmd = new MySqlCommand();
                                MySqlCmd.CommandType = CommandType.Text;
                                MySqlCmd.CommandText = Query;
                                Int32 countDelete = mysqlcon.ExecuteNonQuery(MySqlCmd);

                                WebtelError.LogInfo(MessageManager.getMessage(1100));
                                success = true;
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                    WebtelError.LogInfo(ex.Message);
                }
                finally
                {
                    // The commit branch needs the 1100 status that each completed statement logs.
                    if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1100))
                    {
                        bool ooa = mysqlcon.CommitTransaction();
                    }
                    else
                    {
                        WebtelError.LogInfo("ROLLBACK TRANSACTION");
                        bool ooa = mysqlcon.RollBackTransaction();
                        success = false;
                    }
                    bool oo = mysqlcon.CloseConnection();

                    //clean up connections
                    mysqlcon = null;
                    MySqlCmd = null;
                }
            }

            ////********** MSSQL Queries ********************
            if (AppDatabasetype == DatabaseType.MsSql)
            {
                try
                {
                    if (SqlDbUtil.SetConnection())
                    {
                        if (SqlDbUtil.StartTransaction())
                        {
                            foreach (string Query in QueryList)
                            {
                                cmd = new SqlCommand();
                                cmd.CommandType = CommandType.Text;
                                cmd.CommandText = Query;
                                Int32 countDelete = SqlDbUtil.ExecuteNonQuery(cmd);

                                WebtelError.LogInfo(MessageManager.getMessage(1100));
                                success = true;
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                    WebtelError.LogInfo(ex.Message);
                }
                finally
                {
                    if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1100))
                    {
                        bool ooa = SqlDbUtil.CommitTransaction();
                    }
                    else
                    {
                        WebtelError.LogInfo("ROLLBACK TRANSACTION");
                        bool ooa = SqlDbUtil.RollBackTransaction();
                        success = false;
                    }
                    bool oo = SqlDbUtil.CloseConnection();

                    //clean up connections
                    SqlDbUtil = null;
                    cmd = null;
                }
            }

            return success;
        }

        /// <summary>
        /// Runs one MySql procedure inside a transaction. The helper's bool is not the final
        /// answer, because the finally block overwrites returnval with true on commit and false on
        /// rollback.
        /// </summary>
        public bool ExecuteProcedureNew(String ProcedureName, List<MySqlParameter> _ParameterList, ref WebtelException.WebtelException webexception)
        {
            bool returnval = false;
            WebtelError = webexception;

            //********** MYSQL Queries ********************
            try
            {
                if (mysqlcon.SetConnection())
                {
                    if (mysqlcon.StartTransaction())
                    {
                        MySqlCmd = new MySqlCommand();

                        returnval = MySqlDatabaseSetup.SetProcedureinsert(mysqlcon, MySqlCmd, ProcedureName, _ParameterList);

                        // If this guard passes, 1100 is logged and the finally block commits.
                        if (StaticChecks.isNotNull(WebtelError.getExceptionMessage(), MessageManager.getMessage(1009)))
                        {
                            WebtelError.LogInfo(MessageManager.getMessage(1100));
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                WebtelError.LogInfo(MessageManager.getMessage(1009));
                WebtelError.LogInfo(ex.Message);
            }
            finally
            {
                // returnval becomes true only on this branch, whatever SetProcedureinsert
                // returned.
                if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1100))
                {
                    bool oo2 = mysqlcon.CommitTransaction();
                    returnval = true;
                }
                else
                {
                    // 1009 is logged again on the rollback path, even when the catch has already
                    // logged it.
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                    bool oo3 = mysqlcon.RollBackTransaction();
                    returnval = false;
                }

                bool oo = mysqlcon.CloseConnection();

                //clean up connections
                mysqlcon = null;
                MySqlCmd = null;
            }

            return returnval;
        }

        /// <summary>
        /// DataSet version of ExecuteProcedureNew, with the same transaction and commit rule. The
        /// DataSet is returned whether the transaction committed or rolled back, so callers must
        /// check the error object to know whether the changes behind it were kept.
        /// </summary>
        public DataSet ExecuteProcedureTransactional(String ProcedureName, List<MySqlParameter> _ParameterList, ref WebtelException.WebtelException webexception)
        {
            System.Data.DataSet tempds = new DataSet();
            WebtelError = webexception;

            //********** MYSQL Queries ********************
            try
            {
                if (mysqlcon.SetConnection())
                {
                    if (mysqlcon.StartTransaction())
                    {
                        MySqlCmd = new MySqlCommand();

                        tempds = MySqlDatabaseSetup.GetDataSet(mysqlcon, MySqlCmd, ProcedureName, _ParameterList);

                        if (StaticChecks.isNotNull(WebtelError.getExceptionMessage(), MessageManager.getMessage(1009)))
                        {
                            WebtelError.LogInfo(MessageManager.getMessage(1100));
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                WebtelError.LogInfo(MessageManager.getMessage(1009));
                WebtelError.LogInfo(ex.Message);
            }
            finally
            {
                if (WebtelError.getExceptionMessage() == MessageManager.getMessage(1100))
                {
                    bool oo2 = mysqlcon.CommitTransaction();
                }
                else
                {
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                    bool oo3 = mysqlcon.RollBackTransaction();
                }

                bool oo = mysqlcon.CloseConnection();

                //clean up connections
                mysqlcon = null;
                MySqlCmd = null;
            }

            tempds.RemotingFormat = SerializationFormat.Xml; 
            return tempds;
        }

        /// <summary>
        /// Runs one caller-built SQL text and returns a number. On MySql it is the scalar result
        /// parsed as a long; on MsSql it is 1 when any row is affected and 0 otherwise. No
        /// transaction is started in either branch.
        /// </summary>
        public long InsertQuery(String Query, ref WebtelException.WebtelException webexception)
        {
            long Maxid = 0;
            WebtelError = webexception;

            //********** MYSQL Queries ********************
            if (AppDatabasetype == DatabaseType.MySql)
            {
                try
                {
                    if (mysqlcon.SetConnection())
                    {
                        // Only this MySql branch replaces the {dbname} placeholder. For example,
                        // with mdl_dbname "comp_12", "insert into {dbname}.party ..." becomes
                        // "insert into comp_12.party ...". The MsSql branch sends the text
                        // unchanged.
                        Query = Query.Replace("{dbname}", mdl_dbname);
                        MySqlCmd = new MySqlCommand();
                        MySqlCmd.CommandType = CommandType.Text;
                        MySqlCmd.CommandText = Query;
                        // Maxid is 0 when the result does not parse as a long, the same value
                        // returned after an exception.
                        bool oo = long.TryParse(Convert.ToString(mysqlcon.GetReturnValue(mysqlcon.ExecuteScalarSP(ref MySqlCmd))), out Maxid);
                    }
                }
                catch (Exception ex)
                {
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                    WebtelError.LogInfo(ex.Message);
                }
                finally
                {
                    bool oo = mysqlcon.CloseConnection();

                    //clean up connections
                    mysqlcon = null;
                    MySqlCmd = null;
                }
            }

            ////********** MSSQL Queries ********************
            if (AppDatabasetype == DatabaseType.MsSql)
            {
                try
                {
                    if (SqlDbUtil.SetConnection())
                    {
                        cmd = new SqlCommand();
                        cmd.CommandType = CommandType.Text;
                        cmd.CommandText = Query;
                        // The number of affected rows decides the flag; no id comes back from this
                        // branch.
                        if (SqlDbUtil.ExecuteNonQuery(cmd) > 0)
                        {
                            WebtelError.LogInfo(MessageManager.getMessage(1100));
                            Maxid = 1;
                        }
                    }
                }
                catch (Exception ex)
                {
                    WebtelError.LogInfo(MessageManager.getMessage(1009));
                    WebtelError.LogInfo(ex.Message);
                }
                finally
                {
                    bool oo = SqlDbUtil.CloseConnection();

                    //clean up connections
                    SqlDbUtil = null;
                    cmd = null;
                }
            }
            return Maxid;
        }

        

        /// <summary>
        /// Runs a batch of SQL templates read from an XML document in one transaction and records
        /// each result by name in PartyList. Each child element under each node found for tagName
        /// is one statement: its name becomes the key and its text the query. Every AssesseeList
        /// key found in the text is replaced by its value before the statement runs. Commit depends
        /// on the local success flag, not on the error object.
        /// </summary>
        public bool InsertQueryBulk(String tagName, System.Xml.XmlDocument Xdoc, Hashtable AssesseeList, ref System.Collections.Hashtable PartyList, ref WebtelException.WebtelException webexception)
        {
            bool success = false;
            String strConnectionString = "";
            // The node list is read before any connection is made. With no matching nodes the
            // method returns false at once and leaves the utility objects in place.
            XmlNodeList nodelist = XMLProcessing.GetTagNodeValue(Xdoc, tagName);
            String Query = "";
            StringBuilder strBulkInsertQuery = new StringBuilder();
            long MaxId = 0;
            Hashtable weatherlogHshtab = new Hashtable();

            if (nodelist.Count > 0)
            {
                // Assigned only inside this block, so the empty case never touches the caller's
                // error object.
                WebtelError = webexception;


                //********** MYSQL Queries ********************
                if (AppDatabasetype == DatabaseType.MySql)
                {
                    try
                    {
                        if (mysqlcon.SetConnection())
                        {
                            if (mysqlcon.StartTransaction())
                            {
                                foreach (XmlNode nnode in nodelist)
                                {
                                    // Iterating an XmlNode enumerates its child nodes, so each
                                    // child of a matched node becomes one statement.
                                    foreach (XmlNode node in nnode)
                                    {
                                        strConnectionString = node.Name;
                                        MaxId = 0;
                                        String strTag = node.InnerText;


                                        // Plain text replacements, done in the Hashtable's
                                        // enumeration order, which is not defined, so keys
                                        // contained in one another can give different results. For
                                        // example, key "{AID}" with value 42 turns "where
                                        // id={AID}" into "where id=42".
                                        foreach (String key in AssesseeList.Keys)
                                        {
                                            strTag = strTag.Replace(Convert.ToString(key), Convert.ToString(AssesseeList[key]));
                                        }

                                        // {dbname} is replaced after the assessee keys, so a
                                        // substituted value that itself contains {dbname} is
                                        // replaced too.
                                        Query = strTag.Replace("{dbname}", mdl_dbname);

                                        MySqlCmd = new MySqlCommand();
                                        MySqlCmd.CommandType = CommandType.Text;
                                        MySqlCmd.CommandText = Query;
                                        // A result that does not parse leaves MaxId at 0, and that
                                        // 0 is still stored; it does not fail the batch.
                                        bool oo = long.TryParse(Convert.ToString(mysqlcon.GetReturnValue(mysqlcon.ExecuteScalarSP(ref MySqlCmd))), out MaxId);
                                        // The key is the element name with every "_Id" removed, so
                                        // "Party_Id" maps to "Party". Hashtable.Add throws on a
                                        // key already present, whether it came from an earlier
                                        // node or from the caller's own PartyList, and that
                                        // exception rolls back the batch.
                                        PartyList.Add(strConnectionString.Replace("_Id", ""), MaxId);
                                    }
                                }
                                // Set only after every statement has run, so any exception leaves
                                // it false and the finally block rolls back.
                                success = true;
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        WebtelError.LogInfo(MessageManager.getMessage(1009));
                        WebtelError.LogInfo(ex.Message);
                    }
                    finally
                    {
                        if (success)
                        {
                            // CommitTransaction's result is not returned. success shows that every
                            // statement ran, not that the commit went through.
                            bool oo4 = mysqlcon.CommitTransaction();
                        }
                        else
                        {
                            // A rollback does not remove keys already added to PartyList, so after
                            // a failure the caller's table can hold ids for rows that were rolled
                            // back.
                            bool oo3 = mysqlcon.RollBackTransaction();
                        }
                        bool oo2 = mysqlcon.CloseConnection();

                        //clean up connections
                        mysqlcon = null;
                        MySqlCmd = null;
                    }
                }

                ////********** MSSQL Queries ********************
                if (AppDatabasetype == DatabaseType.MsSql)
                {
                    try
                    {
                        if (SqlDbUtil.SetConnection())
                        {
                            if (SqlDbUtil.StartTransaction())
                            {
                                foreach (XmlNode nnode in nodelist)
                                {
                                    foreach (XmlNode node in nnode)
                                    {
                                        strConnectionString = node.Name;
                                        MaxId = 0;
                                        String strTag = node.InnerText;

                                        foreach (String key in AssesseeList.Keys)
                                        {
                                            strTag = strTag.Replace(Convert.ToString(key), Convert.ToString(AssesseeList[key]));
                                        }

                                        // No {dbname} replacement on MsSql; the text is used after
                                        // the assessee substitutions only.
                                        Query = strTag;

                                        cmd = new SqlCommand();
                                        cmd.CommandType = CommandType.Text;
                                        cmd.CommandText = Query;
                                        // Same parsing and fallback to 0 as the MySql branch.
                                        bool oo = long.TryParse(Convert.ToString(SqlDbUtil.GetReturnValue(SqlDbUtil.ExecuteScalarSP(ref cmd))), out MaxId);
                                        // Same key rule and the same duplicate-key behaviour as
                                        // the MySql branch.
                                        PartyList.Add(strConnectionString.Replace("_Id", ""), MaxId);
                                    }
                                }
                                success = true;
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        WebtelError.LogInfo(MessageManager.getMessage(1009));
                        WebtelError.LogInfo(ex.Message);
                    }
                    finally
                    {
                        if (success)
                        {
                            bool oo4 = SqlDbUtil.CommitTransaction();
                        }
                        else
                        {
                            bool oo3 = SqlDbUtil.RollBackTransaction();
                        }
                        bool oo = SqlDbUtil.CloseConnection();

                        //clean up connections
                        SqlDbUtil = null;
                        cmd = null;
                    }
                }
            }
            return success;

        }

        #endregion Methods


        /// <summary>
        /// MemberwiseClone makes a shallow copy, so the clone shares the original's utility
        /// objects, commands and error object. Clearing a field in one copy does not clear the
        /// other's, but both still point at the same connection utility, so an operation on either
        /// one closes that shared utility.
        /// </summary>
        object ICloneable.Clone()
        {
            return MemberwiseClone();
        }


        #region IDisposable Support
        /// <summary>
        /// Guards Dispose(bool), so the forced collection runs at most once per instance.
        /// </summary>
        private bool disposedValue = false; // To detect redundant calls

        #endregion
    }
}
