/*
 * Exposes the e-way bill unit queries of GST_AssignEwaybillUnit_DALC under the lower-case and
 * short names its callers use. Each one converts the error argument and calls the inherited method
 * on the same instance.
 */
namespace GSTDALC
{
    /// <summary>
    /// The name GetRemotClassObject.ReportsAndAnnualAudit.cs builds the e-way bill unit assignment under
    /// (GST_AssignEwaybillUnit_DALC), with the method names it calls.
    /// </summary>
    public class GST_ManualDistribution_DALC : GST_AssignEwaybillUnit_DALC
    {
        /// <summary>
        /// Passes the application object straight to the base constructor, so this instance is
        /// bound the same way a GST_AssignEwaybillUnit_DALC is.
        /// </summary>
        public GST_ManualDistribution_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass) { }

        public System.Data.DataSet getUnitList(long UserId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return GetUnitList(UserId, ref e);
        }

        public System.Data.DataSet getUnitList(long UserId, long assesseeId, long bussinessVerticalId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return GetUnitList(UserId, assesseeId, bussinessVerticalId, ref e);
        }

        /// <summary>
        /// Forwards to the inherited GetDataGST_GetDataGST_AssignedUnit. A null webexception is
        /// replaced by a new BrasatiaException in the local e only.
        /// </summary>
        public System.Data.DataSet AssignedUnit(long UserId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return GetDataGST_GetDataGST_AssignedUnit(UserId, ref e);
        }
    }
}
