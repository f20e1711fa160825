using System.Data;
using System.Collections.Generic;
using BrasatiaException;
using GSTUtility;
using GSTEntity;

namespace GSTDALC
{

    /// <summary>
    /// Loads the admin account record used by login authentication.
    /// </summary>
    public partial class GST_UserLogin_DALC : BaseDALC
    {
        #region DataDeclaration
        Dictionary<string, string> dctParameters;
        #endregion

        #region Constructor
        public GST_UserLogin_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }
        #endregion

        #region LoginAuthenticition
        public DataSet GetUserMasterData(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = new DataSet();
            this.dctParameters = InitParametersCollection();
            try
            {
                // This compares the literal text 'Admin', so the result depends on how the
                // database compares case. If an error occurs, the caller's webexception is set,
                // not BrasatiaError.
                this.dctParameters.Add(CONSTANT_DALC.CONST_COL_SELECTIONCONDITION, "UserName='Admin'");
                dsData = base.ExecuteDataSet(this, this.dctParameters, ref webexception);
            }
            catch (System.Exception ex)
            {
                webexception.CustomException = CUSTOMEXCEPTION.EXCEPTION_OCCURE;
                webexception.CreateExceptionHandler(ex);
            }
            return dsData;
        }
        #endregion
    }
}
