/*
 * Saves and loads premium-user permission rows in tbl_managepremiumusers. Saving builds a literal
 * insert or update statement and runs it through executeTransaction. Loading goes through the base
 * class's parameter dictionary with a WhereClause. Both methods record traces and errors on the
 * webex argument they receive, not on WebtelError, and return false or an empty DataSet when an
 * exception is caught.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using WebtelException;

namespace GSTDALC
{
    public partial class GST_ManagePremiumUsers_DALC : StatementDALC
    {
        /// <summary>The table its selections read (the one its statements name).</summary>
        protected internal override string TableName { get { return "tbl_managepremiumusers"; } }

        /// <summary>
        /// Reassigned by GetParameters on each LoadUserPermission_DALC call.
        /// </summary>
        Dictionary<string, string> htParam;

        /* Constructor Function */
        public GST_ManagePremiumUsers_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass)
        { }

        /// <summary>
        /// This function is used to save maintenance premium users permission page.
        /// </summary>
        /// <param name="id">id</param>
        /// <param name="wgst">wgst</param>
        /// <param name="eway">eway</param>
        /// <param name="staging">staging</param> 
        /// <param name="userID">userID</param>
        /// <param name="webex">webex</param>
        /// <returns>blnRet</returns>
        public bool SaveUserPermission_DALC(int id, int wgst, int eway, int staging, int userID, ref WebtelException.WebtelException webex)
        {
            bool blnRet = false;
            string strSQL = "";

            try
            {
                #region
                // An id of 0 means a new row; any other id updates the row whose pk_modid equals
                // it. For userID 7, wgst 1, eway 0, staging 1 and id 0 the text becomes insert
                // into
                // tbl_managepremiumusers(fk_userid,wgst,eway,staging,adddate)values(7,1,0,1,now()).
                if (id == 0)
                {
                    string strIns = @"insert into tbl_managepremiumusers(fk_userid,wgst,eway,staging,adddate)";
                    strIns += @"values({0},{1},{2},{3},now()) ";
                    object[] Objs = { userID, wgst, eway, staging };

                    strSQL = String.Format(strIns, Objs);
                }
                else
                {
                    // The update also rewrites fk_userid and resets adddate to the database's
                    // now().
                    string strUpd = @"UPDATE tbl_managepremiumusers SET fk_userid={0},wgst={1},eway={2},staging={3},adddate=now() where pk_modid={4}";
                    object[] Objs = { userID, wgst, eway, staging, id };

                    strSQL = String.Format(strUpd, Objs);
                }
                #endregion
                long lRet = OBJWEBTEL.executeTransaction(this, strSQL, ref webex);
                // Success means executeTransaction returned a positive number; 0 or a negative
                // value gives false.
                blnRet = lRet > 0;
             
                GSTApplicatationClass.saveTrace(webex, "Exiting GST_ManagePremiumUsers_DALC Bussiness");
            }
            catch (Exception Ex)
            {
                GSTApplicatationClass.saveTrace(webex, "Error in GST_ManagePremiumUsers_DALC Bussiness");
                ErrorHandlers.saveError(webex, ErrorHandlers.GetWebtelExceptionFromExceptionObject(Ex));
            }
            return blnRet;
        }


        /// <summary>
        /// This function is used to load maintenance premium users permission page.
        /// </summary>
        /// <param name="global_UserId">global_UserId</param>
        /// <param name="webex">webex</param>
        /// <returns>ds</returns>
        public DataSet LoadUserPermission_DALC(long global_UserId, ref WebtelException.WebtelException webex)
        {
            DataSet ds= new DataSet();
            htParam = GetParameters();
            String strSQL = "";

            try
            {
                #region
                // A user id of 0 or less adds no filter, so " 1=1 " alone selects every row. For
                // 12 the clause is " 1=1  AND fk_userid = 12".
                if(global_UserId > 0)
                {
                    strSQL = String.Format(" AND fk_userid = {0}", global_UserId);
                }

                htParam.Add("WhereClause", String.Concat(" 1=1 ", strSQL));
                ds = OBJWEBTEL.ExecuteDataSet(this, htParam, ref webex);
                #endregion

                GSTApplicatationClass.saveTrace(webex, "Exiting GST_ManagePremiumUsers_DALC Bussiness");
            }
            catch (Exception Ex)
            {
                GSTApplicatationClass.saveTrace(webex, "Error in GST_ManagePremiumUsers_DALC Bussiness");
                ErrorHandlers.saveError(webex, ErrorHandlers.GetWebtelExceptionFromExceptionObject(Ex));
            }
            return ds;
        }

    }
}
