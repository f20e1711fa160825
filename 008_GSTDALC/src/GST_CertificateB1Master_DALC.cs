/*
 * Gathers certificate data from gst_assessee_main, approval_general_history and assessee by
 * sending several named queries in one select call. A separate, lighter lookup returns only
 * address lines. Queries are built as strings from the ids and year, and any exception is logged
 * and leaves the empty DataSet as the result.
 */
using System;
using System.Data;
using GSTUtility;
using System.Collections.Generic;
using BrasatiaException;

namespace GSTDALC
{
	public partial class GST_CertificateB1Master_DALC : BaseDALC
    {

        //This line is common to all these classes..
        private Dictionary<string, string> clsparameters;

        public GST_CertificateB1Master_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }

        public DataSet GetData(double AsseessId, double PremiseId,int FYear,long AuditorId,ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            clsparameters = new Dictionary<string, string>();
            try
            {
                clsparameters.Add("@StrQry", "SELECT * from gst_assessee_main WHERE Id =" + AsseessId + " AND Business_Place_Id =" + PremiseId + " AND Fy_Id =" + FYear);
                // Joins the history table twice. createdDate is the MAX row_timestamp among rows
                // with Process_id 270, and approvalDate is the MIN among rows with Process_id 271
                // or 272. The left joins keep the assessee row when no history matches, leaving
                // those dates null.
                clsparameters.Add("@StrQry1", "select ba.*,MAX(ah.row_timestamp) as createdDate,MIN(ph.row_timestamp) as approvalDate from gst_assessee_main ba left join approval_general_history ah on ba.Id = ah.item_id and ah.Process_id = 270 left join approval_general_history ph on ph.item_id = ba.ID AND ph.Process_id IN (271, 272) WHERE ba.Id =" + AsseessId + " AND Business_Place_Id =" + PremiseId + " AND Fy_Id =" + FYear);
                // Restricts by auditor. This is the only entry built from AuditorId.
                clsparameters.Add("@Filter", "Auditor_id = " + AuditorId);
                // Selects assessee rows whose PAN matches the premise's BusinessPlace_PAN for the
                // year. The numbers 255 and 0 are concatenated to give Flag = 255 AND IsCurrent =
                // 0. @StrQry3 carries the same text.
                clsparameters.Add("@StrQry2", "select * from assessee where PAN in (SELECT BusinessPlace_PAN FROM BusinessPlace WHERE  BusinessPlace_Id= " + PremiseId + ") and Fy_Id = " + FYear + "  and Flag = " + 255 + " AND IsCurrent = " + 0);
                clsparameters.Add("@StrQry3", "select * from assessee where PAN in (SELECT BusinessPlace_PAN FROM BusinessPlace WHERE  BusinessPlace_Id= " + PremiseId + ") and Fy_Id = " + FYear + "  and Flag = " + 255 + " AND IsCurrent = " + 0);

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

        /// <summary>
        /// Returns the six PANAddress columns for an assessee at a premise. Unlike GetData, it does
        /// not filter by year.
        /// </summary>
        public DataSet GetAddress(double AsseessId, double PremiseId,  ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            clsparameters = new Dictionary<string, string>();
            try
            {
                clsparameters.Add("@StrQry", "SELECT PANAddress1, PANAddress2, PANAddress3, PANAddress4, PANAddress5, PANAddress6  from gst_assessee_main WHERE Id =" + AsseessId + " AND Business_Place_Id = " + PremiseId + "");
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



    }
}
