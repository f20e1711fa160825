/*
 * Deletes and reads challan tax-paid records. A delete passes the id string with DbType.Int32 to
 * the shared delete helper. A read passes a @Filter string to the shared select helper, either 1 =
 * 1 for all rows or a ChallanTaxPaid_Id match. Any exception is logged and yields false or an
 * empty DataSet.
 */
using System;
using System.Data;
using GSTUtility;
using System.Collections.Generic;
using BrasatiaException;

namespace GSTDALC
{
	public partial class GST_ChallanTaxPaid_DALC : BaseDALC
    {
        //This line is common to all these classes..
        private Dictionary<string, string> clsparameters;
        /// <summary>
        /// Parameter dictionary reserved for the by-id lookup; it is recreated on each call, so
        /// only that call's filter is present.
        /// </summary>
        private Dictionary<string, string> clsparametersId;

        public GST_ChallanTaxPaid_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }

        /// <summary>
        /// Passes the id, typed as Int32, to the delete helper and returns its bool. The Ending log
        /// entry is written only on a true result.
        /// </summary>
        public bool DeleteChallan(string Id, ref BrasatiaException.BrasatiaException webexception)
        {
            bool blnRetVal = false;
            try
            {
                blnRetVal = obj_GSTApplicatationClass.obj_Delete_Method.Delete(this, Id, System.Data.DbType.Int32, ref webexception);
                if (blnRetVal == true)
                {
                    obj_GstBrasatiaExceptionHandler.HandleInfo(BrasatiaError, GetType() + ":Ending ActionName(" + methodInfo.GetCurrentMethod() + ")");
                }
            }
            catch (Exception objException)
            {
                obj_GstBrasatiaExceptionHandler.HandleInfo(BrasatiaError, GetType() + ":in ActionName(" + methodInfo.GetCurrentMethod() + ")");
                BrasatiaException.BrasatiaException.LogException(BrasatiaError, objException.ToString());
                // Forces false when anything after the delete throws, so a true result is returned
                // only when the whole try block completes.
                blnRetVal = false;
            }
            return blnRetVal;
        }

        public DataSet GetDataGST_ChallanTaxPaidList(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds;
            ds = new DataSet();
            clsparameters = new Dictionary<string, string>();
            try
            {
                // 1 = 1 is true for every row, so no tax-paid record is filtered out.
                clsparameters.Add("@Filter", "1 = 1");
                ds = obj_GSTApplicatationClass.obj_Select_Method.Select(this, clsparameters, ref webexception);
                obj_GstBrasatiaExceptionHandler.HandleInfo(BrasatiaError, GetType() + ":Ending ActionName(" + methodInfo.GetCurrentMethod() + ")");
            }
            catch (Exception objException)
            {
                obj_GstBrasatiaExceptionHandler.HandleInfo(BrasatiaError, GetType() + ":in ActionName(" + methodInfo.GetCurrentMethod() + ")");
                BrasatiaException.BrasatiaException.LogException(BrasatiaError, objException.ToString());
            }
            return ds;
        }

        public DataSet GetDataGST_ChallanTaxPaidById(double prmId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds;
            ds = new DataSet();
            clsparametersId = new Dictionary<string, string>();
            try
            {
                // The double id is concatenated as text, so 15 gives ChallanTaxPaid_Id= 15.
                clsparametersId.Add("@Filter", "ChallanTaxPaid_Id= " + prmId);
                ds = obj_GSTApplicatationClass.obj_Select_Method.Select(this, clsparametersId, ref webexception);
                obj_GstBrasatiaExceptionHandler.HandleInfo(BrasatiaError, GetType() + ":Ending ActionName(" + methodInfo.GetCurrentMethod() + ")");
            }
            catch (Exception objException)
            {
                obj_GstBrasatiaExceptionHandler.HandleInfo(BrasatiaError, GetType() + ":in ActionName(" + methodInfo.GetCurrentMethod() + ")");
                BrasatiaException.BrasatiaException.LogException(BrasatiaError, objException.ToString());
            }
            return ds;
        }
    }
}
