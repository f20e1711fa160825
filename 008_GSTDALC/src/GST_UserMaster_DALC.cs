/*
 * Reads and updates user records through BaseDALC. It covers a lookup by user name that returns
 * password and domain columns, a duplicate-name check, assessee lists, enabling or disabling
 * accounts, logon history and a single user row. Query methods replace the shared dctParameters
 * dictionary, put selection fields and condition text in it, and call ExecuteDataSet;
 * UpdateDisableEnableUser instead sends a complete UPDATE to ExecuteNonQuery. The two assignment
 * lists report errors through BrasatiaError, while the other methods write to the caller's
 * webexception.
 */
using System;
using System.Data;
using System.Collections.Generic;
using BrasatiaException;
using GSTUtility;
using GSTEntity;

namespace GSTDALC
{
    public partial class GST_UserMaster_DALC : BaseDALC
    {
        #region DataDeclaration

        Dictionary<string, string> dctParameters;

        #endregion

        #region Constructor
        public GST_UserMaster_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }
        #endregion

        #region GetUserMaster

        public DataSet GetUserMasterData(string username, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = new DataSet();
            this.dctParameters = InitParametersCollection();
            // This runs before the try block, so an exception it throws is not caught by this
            // method.
            GEException_DALC.Discard_GLOBAL_WEBTEX1_object(webexception);
            try
            {
                // A null name becomes empty, and each ' is doubled so the name stays inside one
                // SQL string literal; for example o'Neil becomes o''Neil.
                string strUserName = (username ?? "").Replace("'", "''");
                // Name and Designation come back upper-cased, and PassWord, PassWordKey and
                // DomainName are converted to Varchar so they arrive as text columns.
                this.dctParameters.Add(CONSTANT_DALC.CONST_COL_SELECTION_FIELD, "UserId,UPPER(Name) as  Name,UPPER(Designation) as Designation,CONVERT(Varchar(50),PassWord) as PassWord,CONVERT(Varchar(50),PassWordKey) as PassWordKey,CONVERT(Varchar(500),DomainName) as DomainName ");
                // This exact-match condition is used only when the database is neither Oracle nor
                // MySql. For those two it is overwritten below through the indexer, which replaces
                // the value, whereas a second Add with the same key would throw.
                this.dctParameters.Add(CONSTANT_DALC.CONST_COL_SELECTIONCONDITION, "DelFlag='N' And AccountStatus<>'L' AND UserName='" + strUserName + "' ");
                if (ApplicationRegistration_DALC.ApplicationDatatype == DatabaseType.Oracle)
                {
                    // Both database branches assign the same text. AND binds tighter than OR, so a
                    // row qualifies in one of two ways: it is an ADMIN user holding a non-deleted
                    // SUPER ADMIN role, or its UserId belongs to a user with this name who is
                    // either linked to a non-PROPRIETARY assessee or has AssesseeId and PremiseId
                    // both 0. The DelFlag, AccountStatus and DomainName Is Null checks apply to
                    // both cases. The ADMIN case does not use username. Name matching is
                    // case-insensitive because both sides are upper-cased, e.g. o''Neil is
                    // compared as O''NEIL.
                    this.dctParameters[CONSTANT_DALC.CONST_COL_SELECTIONCONDITION] = "DelFlag='N' And AccountStatus<>'L' AND (UPPER(UserName)='ADMIN' AND RoleId IN"
                                                                                        + "(Select RoleId From GST_TBRoleMaster Where UPPER(RoleName)='SUPER ADMIN' and DelFlag='N')  OR "
                                                                                        + "  UserId IN"
                                                                                        + " (Select GST_TBUserMaster.UserId From GST_TBUserMaster, GST_TBAssessee Where GST_TBUserMaster.AssesseeId = GST_TBAssessee.AssesseeId And "
                                                                                        + " GST_TBAssessee.TradeName <> 'PROPRIETARY' And UPPER(GST_TBUserMaster.UserName) = '" + strUserName.ToUpperInvariant() + "' Union Select GST_TBUserMaster.UserId From GST_TBUserMaster "
                                                                                        + " Where GST_TBUserMaster.AssesseeId = 0 AND GST_TBUserMaster.PremiseId = 0 And UPPER(GST_TBUserMaster.UserName) = '" + strUserName.ToUpperInvariant() + "' )) AND DomainName Is Null ";
                }
                else if (ApplicationRegistration_DALC.ApplicationDatatype == DatabaseType.MySql)
                {
                    this.dctParameters[CONSTANT_DALC.CONST_COL_SELECTIONCONDITION] = "DelFlag='N' And AccountStatus<>'L' AND (UPPER(UserName)='ADMIN' AND RoleId IN"
                                                                                       + "(Select RoleId From GST_TBRoleMaster Where UPPER(RoleName)='SUPER ADMIN' and DelFlag='N')  OR "
                                                                                       + "  UserId IN"
                                                                                       + " (Select GST_TBUserMaster.UserId From GST_TBUserMaster, GST_TBAssessee Where GST_TBUserMaster.AssesseeId = GST_TBAssessee.AssesseeId And "
                                                                                       + " GST_TBAssessee.TradeName <> 'PROPRIETARY' And UPPER(GST_TBUserMaster.UserName) = '" + strUserName.ToUpperInvariant() + "' Union Select GST_TBUserMaster.UserId From GST_TBUserMaster "
                                                                                       + " Where GST_TBUserMaster.AssesseeId = 0 AND GST_TBUserMaster.PremiseId = 0 And UPPER(GST_TBUserMaster.UserName) = '" + strUserName.ToUpperInvariant() + "' )) AND DomainName Is Null ";
                }
                dsData = base.ExecuteDataSet(this, this.dctParameters, ref webexception);

            }
            catch (Exception ex)
            {
                webexception.CustomException = CUSTOMEXCEPTION.EXCEPTION_OCCURE;
                webexception.CreateExceptionHandler(ex);
            }
            return dsData;
        }

        /// <summary>
        /// Returns true when a different, non-deleted and unlocked UserId already uses this trimmed
        /// name in the same domain, or with no domain when DomainName is empty. Passing the edited
        /// user's own id keeps that user's row from counting against itself.
        /// </summary>
        public bool IsExistUserName(string UserName, long UserId, string DomainName, ref BrasatiaException.BrasatiaException webexception)
        {
            bool blnUserExist = false;
            DataSet dstLogData = new DataSet();
            this.dctParameters = InitParametersCollection();
            try
            {
                // DomainName is read with no null check, so a null value throws here, is caught
                // below and gives false. Example: UserName ' clerk ', UserId=7 and DomainName ''
                // give ...UserName='clerk' AND DomainName Is NULL AND UserId<>7.
                if (!DomainName.Equals(""))
                {
                    this.dctParameters.Add(CONSTANT_DALC.CONST_COL_SELECTIONCONDITION, "DelFlag='N' And AccountStatus<>'L' AND UserName='" + UserName.Trim().Replace("'", "''") + "' AND DomainName='" + DomainName.Replace("'", "''") + "'  AND UserId<>" + UserId + "");
                }
                else
                {
                    this.dctParameters.Add(CONSTANT_DALC.CONST_COL_SELECTIONCONDITION, "DelFlag='N' And AccountStatus<>'L' AND UserName='" + UserName.Trim().Replace("'", "''") + "' AND DomainName Is NULL  AND UserId<>" + UserId + "");
                }
                dstLogData = base.ExecuteDataSet(this, this.dctParameters, ref webexception);
                GEException_DALC.Discard_GLOBAL_WEBTEX1_object(webexception);
                if (dstLogData != null)
                {
                    // A match needs rows in both the first table and the table named TBLCOLUMNS.
                    // If the DataSet has no tables, Tables[0] throws IndexOutOfRangeException,
                    // which the catch turns into false with webexception set.
                    if (dstLogData.Tables[0].Rows.Count > 0)
                    {
                        if (dstLogData.Tables["TBLCOLUMNS"] != null)
                        {
                            if (dstLogData.Tables["TBLCOLUMNS"].Rows.Count > 0)
                            {
                                blnUserExist = true;

                            }
                        }
                    }

                }
            }
            catch (Exception ex)
            {
                webexception.CustomException = CUSTOMEXCEPTION.EXCEPTION_OCCURE;
                webexception.CreateExceptionHandler(ex);
            }
            return blnUserExist;
        }
        #endregion

        #region User Assigned-   

        /// <summary>
        /// Lists AssesseeId and TradeName for non-deleted assessees whose TradeName is not
        /// PROPRIETARY. Status goes to BrasatiaError, not to webexception.
        /// </summary>
        public DataSet GetDataGST_AssignedData(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = new DataSet();
            this.dctParameters = InitParametersCollection();
            try
            {
                this.dctParameters.Add(CONSTANT_DALC.CONST_COL_SELECTION_FIELD, "AssesseeId,TradeName");
                this.dctParameters.Add(CONSTANT_DALC.CONST_COL_SELECTIONCONDITION, "TradeName <> 'PROPRIETARY' AND DelFlag='N'");
                dsData = base.ExecuteDataSet(this, this.dctParameters, ref webexception);
                BrasatiaError.CustomException = CUSTOMEXCEPTION.NORMALEXCEPTION;
            }
            catch (Exception ex)
            {
                BrasatiaError.CustomException = CUSTOMEXCEPTION.EXCEPTION_OCCURE;
                BrasatiaError.CreateExceptionHandler(ex);
            }
            return dsData;
        }

        public DataSet GetDataGST_AssignedData(long UserId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = new DataSet();
            this.dctParameters = InitParametersCollection();
            try
            {
                this.dctParameters.Add(CONSTANT_DALC.CONST_COL_SELECTION_FIELD, "AssesseeId,TradeName");
                // Returns the same list as the overload above, minus any row whose AssesseeId
                // equals the value passed as UserId.
                this.dctParameters.Add(CONSTANT_DALC.CONST_COL_SELECTIONCONDITION, "TradeName <> 'PROPRIETARY' AND DelFlag='N' AND AssesseeId<>" + UserId + "");
                dsData = base.ExecuteDataSet(this, this.dctParameters, ref webexception);
                BrasatiaError.CustomException = CUSTOMEXCEPTION.NORMALEXCEPTION;
            }
            catch (Exception ex)
            {
                BrasatiaError.CustomException = CUSTOMEXCEPTION.EXCEPTION_OCCURE;
                BrasatiaError.CreateExceptionHandler(ex);
            }
            return dsData;
        }
        #endregion

        /// <summary>
        /// Sets AccountStatus to 'L' for the given ids when Action is exactly "Disable" (ordinal,
        /// case-sensitive), and to 'A' for any other action text. 'L' is the status that the
        /// lookups in this file treat as locked. Returns the ExecuteNonQuery result, or false after
        /// an exception.
        /// </summary>
        public bool UpdateDisableEnableUser(string Id, string Action, ref BrasatiaException.BrasatiaException webexception)
        {
            bool blnSaved = false;
            try
            {
                // Keeps only digits and commas, so a null Id becomes empty and "12, 15;x" becomes
                // "12,15", which is then placed inside IN (...).
                string strIds = System.Text.RegularExpressions.Regex.Replace(Id ?? "", "[^0-9,]", "");

                // A null Action throws here and is caught, so the method returns false.
                if (Action.Equals("Disable"))
                {
                    blnSaved = base.ExecuteNonQuery("Update GST_TBUserMaster Set AccountStatus='L' Where GST_TBUserMaster.UserId IN (" + strIds + ")", ref webexception);
                }
                else
                {
                    blnSaved = base.ExecuteNonQuery("Update GST_TBUserMaster Set AccountStatus='A' Where GST_TBUserMaster.UserId IN (" + strIds + ")", ref webexception);
                }                
                if (blnSaved == true)
                {
                    GEException_DALC.Discard_GLOBAL_WEBTEX1_object(webexception);
                }
            }
            catch (Exception ex)
            {
                webexception.CustomException = CUSTOMEXCEPTION.EXCEPTION_OCCURE;
                webexception.CreateExceptionHandler(ex);
                blnSaved = false;
            }
            return blnSaved;
        }

        public DataSet GetLogData(int FromDate, int ToDate, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = new DataSet();
            this.dctParameters = InitParametersCollection();
            try
            {
                // Both bounds are built as text by appending 000000 to FromDate and 235959 to
                // ToDate. LogonTime is compared with them as strings, so ordering is by
                // characters, not by number. Example: FromDate=12 and ToDate=15 give '12000000' <=
                // LogonTime AND LogonTime <= '15235959'. Text order matches numeric order only
                // when the LogonTime values share that layout and length.
                this.dctParameters.Add(CONSTANT_DALC.CONST_COL_SELECTIONCONDITION, "'" + FromDate + "000000' <= LogonTime AND  LogonTime <= '" + ToDate + "235959'");
                dsData = base.ExecuteDataSet(this, this.dctParameters, ref webexception);
            }
            catch (Exception ex)
            {
                webexception.CustomException = CUSTOMEXCEPTION.EXCEPTION_OCCURE;
                webexception.CreateExceptionHandler(ex);
            }
            return dsData;
        }
        public DataSet GetUserData(long Id, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = new DataSet();
            this.dctParameters = InitParametersCollection();
            try
            {
                // Only a condition is supplied, so the column list is left to ExecuteDataSet.
                this.dctParameters.Add(CONSTANT_DALC.CONST_COL_SELECTIONCONDITION, "UserId=" + Id + "");
                dsData = base.ExecuteDataSet(this, this.dctParameters, ref webexception);
            }
            catch (Exception ex)
            {
                webexception.CustomException = CUSTOMEXCEPTION.EXCEPTION_OCCURE;
                webexception.CreateExceptionHandler(ex);
            }
            return dsData;
        }
    }

}
