/*
 * Reads certificate data the same way as the B1 reader: several named queries built from assessee,
 * premise and year are sent in one select call, plus an address-only lookup. The differences lie
 * in the Process_id values used to derive the creation and approval dates and in a @Filter that
 * does not narrow by auditor. Exceptions are logged and the empty DataSet is returned.
 */
using System;
using System.Data;
using GSTUtility;
using System.Collections.Generic;
using BrasatiaException;

namespace GSTDALC
{
	public partial class GST_CertificateB2Master_DALC : BaseDALC
    {

        //This line is common to all these classes..
        private Dictionary<string, string> clsparameters;

        public GST_CertificateB2Master_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }

        public DataSet GetData(double AsseessId, double PremiseId, int FYear, long AuditorId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            clsparameters = new Dictionary<string, string>();
            try
            {
                clsparameters.Add("@StrQry", "SELECT * from gst_assessee_main WHERE Id =" + AsseessId + " AND Business_Place_Id =" + PremiseId + " AND Fy_Id =" + FYear);
                // createdDate is the latest row_timestamp among history rows with Process_id 401,
                // and approvalDate the earliest among rows with 402 or 403. The left joins keep
                // the assessee row, with null dates, when no history matches.
                clsparameters.Add("@StrQry1", "select ba.*,MAX(ah.row_timestamp) as createdDate,MIN(ph.row_timestamp) as approvalDate from gst_assessee_main ba left join approval_general_history ah on ba.Id = ah.item_id and ah.Process_id = 401 left join approval_general_history ph on ph.item_id = ba.ID AND ph.Process_id IN (402, 403) WHERE ba.Id =" + AsseessId + " AND Business_Place_Id =" + PremiseId + " AND Fy_Id =" + FYear);
                // 1 = 1 is true for every row, so this filter excludes no auditor.
                clsparameters.Add("@Filter", "1 = 1");
                // Selects assessee rows sharing the premise's PAN for the year with Flag 255 and
                // IsCurrent 0. @StrQry3 repeats this text exactly.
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
        /// Returns the six PANAddress columns for an assessee at a premise, without any year
        /// condition.
        /// </summary>
        public DataSet GetAddress(double AsseessId, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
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
