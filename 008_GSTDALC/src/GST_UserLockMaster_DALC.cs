/*
 * Builds SQL condition text for the user lock and unlock listings and a user picker, then runs
 * each one through BaseDALC.ExecuteDataSet. They share one parameter dictionary, which every
 * method replaces before use. The lock list keeps rows whose AccountStatus is not 'L', and the
 * unlock list keeps only rows where it is 'L'. Exceptions are caught and recorded on
 * BrasatiaError, and the method returns the DataSet it holds at that point.
 */
using System;
using System.Data;
using System.Collections.Generic;
using BrasatiaException;
using GSTUtility;
using GSTEntity;
namespace GSTDALC
{
    public partial class GST_UserLockMaster_DALC : BaseDALC
    {
        #region DataDeclaration

        Dictionary<string, string> dctParameters;

        #endregion

        #region Constructor
        public GST_UserLockMaster_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }
        #endregion

        #region User Lock-Unlock 
        public DataSet GetDataGST_UserLockMasterList(long UserID, long pmb_AssessId, long pmb_PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            this.dctParameters = InitParametersCollection();
            try
            {
                // UserId, Fyear and MonthId are always in the filter. AssesseeId and PremiseId are
                // added only when positive, so 0 means any. Example: UserID=5, Fyear=20,
                // Monthid=4, pmb_AssessId=0 and pmb_PremiseId=12 give A.DelFlag='N' AND
                // A.AccountStatus<>'L' AND A.UserId=5 AND A.Fyear=20 AND A.MonthId=4 AND
                // A.PremiseId=12. Every column carries the A. prefix, so the statement this
                // condition ends up in must expose that alias.
                string selectioncondition = "A.DelFlag='N' AND A.AccountStatus<>'L' AND A.UserId=" + UserID + " AND A.Fyear="+ Fyear +" AND A.MonthId="+ Monthid +"";
                if (pmb_AssessId > 0)
                {
                    selectioncondition =selectioncondition+" AND A.AssesseeId="+ pmb_AssessId;
                }
                if (pmb_PremiseId > 0)
                {
                    selectioncondition=selectioncondition+" AND A.PremiseId="+ pmb_PremiseId;
                }
                this.dctParameters.Add(CONSTANT_DALC.CONST_COL_SELECTIONCONDITION, selectioncondition);
                ds = base.ExecuteDataSet(this, this.dctParameters, ref webexception);
                // NORMALEXCEPTION is written only when the status text is empty, so a status set
                // before or during the query is kept.
                if (BrasatiaError.CustomException.ToString().Length == 0)
                {
                    BrasatiaError.CustomException = CUSTOMEXCEPTION.NORMALEXCEPTION;
                }
            }
            catch (Exception ex)
            {
                BrasatiaError.CustomException = CUSTOMEXCEPTION.EXCEPTION_OCCURE;
                BrasatiaError.CreateExceptionHandler(ex);
            }
            return ds;
        }

        public DataSet GetDataGST_UserUnLockMasterList(long UserID, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            this.dctParameters = InitParametersCollection();
            try
            {
                string selectioncondition = "";
                // Each of UserID, Fyear and Monthid narrows the result only when it is positive.
                // Example: UserID=0, Fyear=0 and Monthid=4 give A.DelFlag='N' And
                // A.AccountStatus='L' AND A.MonthId=4.
                if (UserID > 0)
                {
                    selectioncondition = "A.DelFlag='N' And A.AccountStatus='L' AND A.UserId=" + UserID + "";
                }
                else
                {
                    selectioncondition = "A.DelFlag='N' And A.AccountStatus='L'";
                }
                if (Fyear > 0)
                {
                    selectioncondition = selectioncondition + " AND A.Fyear=" + Fyear + "";
                }
                if (Monthid > 0)
                {
                    selectioncondition = selectioncondition + " AND A.MonthId=" + Monthid + "";
                }
                this.dctParameters.Add(CONSTANT_DALC.CONST_COL_SELECTIONCONDITION, selectioncondition);
                ds = base.ExecuteDataSet(this, this.dctParameters, ref webexception);
                if (BrasatiaError.CustomException.ToString().Length == 0)
                {
                    BrasatiaError.CustomException = CUSTOMEXCEPTION.NORMALEXCEPTION;
                }
            }
            catch (Exception ex)
            {
                BrasatiaError.CustomException = CUSTOMEXCEPTION.EXCEPTION_OCCURE;
                BrasatiaError.CreateExceptionHandler(ex);
            }
            return ds;
        }
        public DataSet GetDataGST_GetUserList(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            this.dctParameters = InitParametersCollection();
            try
            {
                // Only the id and name columns are requested and no condition is set, so rows are
                // not filtered by DelFlag or AccountStatus here.
                this.dctParameters.Add(CONSTANT_DALC.CONST_COL_SELECTION_FIELD, "UserID,UserName");
                ds = base.ExecuteDataSet(this, this.dctParameters, ref webexception);
                if (BrasatiaError.CustomException.ToString().Length == 0)
                {
                    BrasatiaError.CustomException = CUSTOMEXCEPTION.NORMALEXCEPTION;
                }
            }
            catch (Exception ex)
            {
                BrasatiaError.CustomException = CUSTOMEXCEPTION.EXCEPTION_OCCURE;
                BrasatiaError.CreateExceptionHandler(ex);
            }
            return ds;
        }
        #endregion
    }
}
