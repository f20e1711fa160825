/*
 * Reads and removes the business-type mappings of one assessee at one premise. The read joins
 * businesstypemapping to assessee to add name, PAN, reference number and lock state. The delete
 * sends a complete DELETE statement to the shared delete helper. Both log and catch exceptions,
 * returning an empty DataSet or false.
 */
using System;
using System.Data;
using GSTUtility;
using
System.Collections.Generic;
using BrasatiaException;

namespace GSTDALC
{
    public partial class GST_bussinessdetail_DALC : BaseDALC
    {
        //This line is common to all these classes..
        private Dictionary<string, string> clsparameters;
        private Dictionary<string, string> clsparam;

        public GST_bussinessdetail_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }

        /// <summary>
        /// Inner join, so mapping rows with no matching assessee_Id in assessee are left out. The
        /// assessee id is tested on the assessee side and the premise id on the mapping side.
        /// </summary>
        public DataSet GetDataGST_GstRegistrationList(double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds;
            ds = new DataSet();
            clsparameters = new Dictionary<string, string>();
            try
            {
                clsparameters.Add("@StrQry", " SELECT r.*, p.BusinessPlace_Name, p.AssociateIndustry_Id, p.BusinessPlace_PAN,p.GstApp_Reference_Number,p.BusinessPlace_IsLocked FROM businesstypemapping r JOIN assessee p ON r.assessee_Id = p.assessee_Id WHERE p.assessee_Id = " + Assesseeid + " AND r.Premises_Id = " + PremiseId + " ");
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

        public bool DeleteBusinessDetails(double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            bool blnVal = false;
            string strQry = "";
            try
            {
                // Removes every mapping row for the assessee and premise pair, not just one.
                strQry = "DELETE from businesstypemapping WHERE assessee_Id = " + Assesseeid + " AND Premises_Id = " + PremiseId + "";
                // This overload receives the whole SQL text, unlike the id-and-DbType overload
                // used by the challan classes.
                blnVal = obj_GSTApplicatationClass.obj_Delete_Method.Delete(this, strQry, ref webexception);
                obj_GstBrasatiaExceptionHandler.HandleInfo(BrasatiaError, GetType() + ":Ending ActionName(" + methodInfo.GetCurrentMethod() + ")");
            }
            catch (Exception objException)
            {
                // Reset so that an exception after Delete returned true still yields false.
                blnVal = false;
                obj_GstBrasatiaExceptionHandler.HandleInfo(BrasatiaError, GetType() + ":in ActionName(" + methodInfo.GetCurrentMethod() + ")");
                BrasatiaException.BrasatiaException.LogException(BrasatiaError, objException.ToString());
            }
            return blnVal;
        }
    }
}
