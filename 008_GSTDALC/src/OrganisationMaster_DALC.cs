/*
 * Saves organisation party headers and their child rows in one MySQL transaction, then creates a
 * per-organisation database and its assessee table, committing only when every step leaves Ret at
 * RecordProcessed. InsertOrganisationMaster saves each header, reads back its generated
 * "@PartyMasterID", stamps that ID onto each child through SetParentID, and then saves the
 * children. The last generated ID is kept in webexception.ExceptionMessage, and the database step
 * reads the organisation ID from there. The shared mysqlcon and MySqlCmd fields are closed and set
 * to null in the finally block whatever the outcome. CheckAssesseeExist separately counts
 * AssesseeMaster rows on MySQL or SQL Server, according to AppDatabasetype.
 */
using System;
using System.Collections.Generic;
using GSTEntity;
using System.Data;
using BrasatiaException;
using System.Data.SqlClient;
using MySql.Data.MySqlClient;

namespace GSTDALC
{
    [Serializable()]
    public partial class OrganisationMaster_DALC : BaseDALC
    {
        /// <summary>
        /// Kept alongside the base copy because its DBComp prefix names the new database, and it
        /// seeds the application object used for the assessee table.
        /// </summary>
        GSTApplicatationClass obj_GSTApplicatationClass;
        public OrganisationMaster_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
            this.obj_GSTApplicatationClass = obj_GSTApplicatationClass;
        }

        /// <summary>
        /// Returns true only if the final commit succeeds. The webexception object is shared with
        /// the base class as BrasatiaError and carries both the status and the last saved ID.
        /// </summary>
        public bool InsertOrganisationMaster(List<EntityPChild> objEntity, List<EntityPChild> objAssesseeMasterList, ref BrasatiaException.BrasatiaException webexception)
        {
            long lRetvalue, liret;
            bool blnaffropolinkadd_stat = false;
            try
            {
                BrasatiaError = webexception;
                if (BaseDatabaseSetup.GetCon(mysqlcon))
                {
                    if (MySqlDatabaseSetup.BeginTran(mysqlcon))
                    {
                        webexception.ExceptionMessage = subtablesqlexceptionOperation;

                        foreach (EntityPChild obj_EntityPChild in objEntity)
                        {
                            EntityBaseNew obj_PItem = GetPartyPH_Record(obj_EntityPChild);
							// A null header is skipped without marking failure, so Ret keeps
							// whatever the earlier iterations set.
							if (obj_PItem != null)
							{
								MySqlCmd = new MySqlCommand();
								// When SaveEntity returns false, this header and its children are
								// skipped, and Ret is not changed here.
								if (MySqlDatabaseSetup.SaveEntity(obj_PItem, ref MySqlCmd))
								{

									// TryParse leaves 0 for a null or non-numeric scalar, and that
									// value takes the failure branch below.
									long.TryParse(Convert.ToString(MySqlDatabaseSetup.MySqlCommandExecuteScalarMasterID(mysqlcon, MySqlCmd, "@PartyMasterID")), out lRetvalue);
									if (lRetvalue > 0)
									{
										webexception.Ret = ReturnType.RecordProcessed;
										// This is overwritten for each header, so the last one
										// wins. With headers saved as 10 and then 11, the message
										// ends as "11", and that is the ID used for the database.
										webexception.ExceptionMessage = lRetvalue.ToString();
										foreach (EntityBaseNew obj_entityitem in obj_EntityPChild.ChildList)
										{
											obj_entityitem.SetParentID(lRetvalue);
											MySqlCmd = new MySqlCommand();
											if (MySqlDatabaseSetup.SaveEntity(obj_entityitem, ref MySqlCmd))
											{
												long.TryParse(Convert.ToString(MySqlDatabaseSetup.MySqlCommandExecuteScalarMasterID(mysqlcon, MySqlCmd, "@PartyMasterID")), out liret);
												// A zero child ID ends this inner loop, and the Ret
												// check below then also ends the outer loop.
												if (liret == 0)
												{
													webexception.Ret = ReturnType.ProcessFailed;
													break;
												}
											}

										}
									}
									else
									{
										webexception.Ret = ReturnType.ProcessFailed;
									}
								}
							}
                            if (webexception.Ret == ReturnType.ProcessFailed)
                            { break; }
                        }
                    }
                    else
                    {
                        webexception.Ret = ReturnType.ProcessFailed;
                    }
                    if (webexception.Ret == ReturnType.RecordProcessed)
                    {
                        // Database creation runs before the commit in the finally block. If the
                        // database already exists or can't be made, Ret becomes ProcessFailed and
                        // the saved records roll back.
                        if(CreateDataBaseOrganiztion(Convert.ToInt32(webexception.ExceptionMessage), ref webexception))
                        {
                          // The application object passed here is built from the new organisation
                          // ID and the current application object.
                          if (!BaseDatabaseSetUp.CreateAssesseeTable(new GSTApplicatationClass(Convert.ToInt32(webexception.ExceptionMessage), obj_GSTApplicatationClass), objAssesseeMasterList, ref webexception))
                            {
                                webexception.Ret = ReturnType.ProcessFailed;
                            }
                        }
                        else
                        {
                            webexception.Ret = ReturnType.ProcessFailed;
                        }
                    }
                }
                else
                {
                    webexception.Ret = ReturnType.ProcessFailed;
                }

            }
            catch (System.Exception er)
            {
                // Only the message is logged; setting ProcessFailed makes the finally block roll
                // back.
                webexception.LogError(er.Message);
                webexception.Ret = ReturnType.ProcessFailed;
            }
            finally
            {
                // Only RecordProcessed commits, and the method reports whether the commit went
                // through. Any other Ret, including the state left by an empty list, rolls back.
                if (webexception.Ret == ReturnType.RecordProcessed)
                {
                    blnaffropolinkadd_stat = MySqlDatabaseSetup.CommitTran(mysqlcon);
                }
                else
                {
                    webexception.ExceptionMessage = RollBackSucessFlullywithexposure;
                    MySqlDatabaseSetup.RollBackTran(mysqlcon);
                    blnaffropolinkadd_stat = false;
                }
                BaseDatabaseSetup.CloseCon(mysqlcon);
                mysqlcon = null;
                MySqlCmd = null;
            }
            return blnaffropolinkadd_stat;
        }

        /// <summary>
        /// The database name is DBComp followed by the ID; for example, DBComp "GST" and ID 11 give
        /// "GST11". A false return from the property setter or from createDataBase leaves Ret
        /// unchanged, and the caller then sets ProcessFailed.
        /// </summary>
        bool CreateDataBaseOrganiztion(int OrgtypeId, ref BrasatiaException.BrasatiaException webexception)
        {
            bool boolret = false;
            if (DBCOM.CheckDataBaseExist(obj_GSTApplicatationClass.DBComp + OrgtypeId.ToString()) == false)
            {
                GSTApplicatationClass ThisComAppclass = BaseSetting.GSTClassInstance();
                if (BaseSetting.GSTClassPropertySetter(ThisComAppclass, Convert.ToInt32(OrgtypeId)))
                {
                    if (BaseDatabaseSetUp.createDataBase(ThisComAppclass, "GSTCreateDatabase.script", obj_GSTApplicatationClass.DBComp + OrgtypeId.ToString()))
                    {
                        boolret = true;
                    }
                }
            }
            else
            {
                webexception.Ret = ReturnType.ProcessFailed;
                // The same "DataBaseExist" text goes to both the error-log entry and LogError.
                webexception.ErrorLogEntry("DataBaseExist");
                webexception.LogError("DataBaseExist");
            }
            return boolret;
        }
        /// <summary>
        /// Returns true only when the count query returns more than zero. A failed connection, an
        /// exception (swallowed by the empty catch) or any other database type leaves false.
        /// </summary>
        public bool CheckAssesseeExist()
        {
            bool blnstat = false;
            if ((int)AppDatabasetype == (int)AppDatabaseType.MySQl)
            {
                // The connection utility is built from a copy of the current application settings,
                // not from the shared mysqlcon field, so this check runs outside the insert
                // transaction.
                clsMySQLDatabaseUtil DBComMYSQL = BaseMYSQLSetting.clsMysqlInstance(BaseSetting.GSTClassInstance(obj_GSTApplicatationClass));
                try
                {
                    if (BaseDatabaseSetup.GetCon(DBComMYSQL))
                    {
                        MySqlCommand MySQLComm = new MySqlCommand();
                        MySQLComm.CommandType = System.Data.CommandType.Text;
                        MySQLComm.CommandText = "Select Count(1) from AssesseeMaster";
                        if (BaseMYSQLSetting.GetScalarint(DBComMYSQL, MySQLComm) > 0)
                        {
                            blnstat = true;
                        }
                        BaseDatabaseSetup.CloseCon(DBComMYSQL);
                        MySQLComm = null;
                    }
                }
                catch (Exception)
                {
                }
            }
            else if ((int)AppDatabasetype == (int)AppDatabaseType.Mssql)
            {
                clsDatabaseUtil DBComSQL = BaseSQLSetting.clsqlInstance(BaseSetting.GSTClassInstance(obj_GSTApplicatationClass));
                try
                {
                    if (BaseDatabaseSetup.GetCon(DBComSQL))
                    {
                        SqlCommand SQLComm = new SqlCommand();
                        SQLComm.CommandType = System.Data.CommandType.Text;
                        SQLComm.CommandText = "Select Count(1) from AssesseeMaster";
                        if (BaseSQLSetting.GetScalarint(DBComSQL, SQLComm) > 0)
                        {
                            blnstat = true;
                        }
                        BaseDatabaseSetup.CloseCon(DBComSQL);
                        SQLComm = null;
                    }
                }
                catch (Exception)
                {
                }
            }
            return blnstat;
        }
    }
}
