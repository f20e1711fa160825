/*
 * Data access for pending master and pending detail records. Each method builds SQL text by
 * joining its arguments into the query, passes it to the base class's ExecuteQuery or
 * ExecuteNonQuery with the caller's webexception by ref, and catches any exception itself by
 * writing it to WebtelError. The select methods load a fresh dictionary into the shared _htParam
 * field before each call, so overlapping calls on one instance would share it.
 */
using System;
using System.Data;

//GST User Defined Library Files
using GSTUtility;
using GSTEntity;
using System.Collections.Generic;
using WebtelException;

namespace GSTDALC
{
    public partial class GST_PendingMaster_DALC : BaseDALC
    {
        /// <summary>
        /// Maps a name to each SQL select and is handed whole to ExecuteQuery; each select method
        /// replaces it with a new dictionary.
        /// </summary>
        private Dictionary<string, string> _htParam;

        public GST_PendingMaster_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }

        #region Public Methods

        public DataSet GetPendingMasterData(double AssesseeId, double PremiseId, int fyear, ref WebtelException.WebtelException webexception)
        {   
            // Returned as is if the query throws, so callers get an empty DataSet rather than
            // null.
            DataSet ds = new DataSet();
            _htParam = new Dictionary<string, string>();
            
            try
            {
                // The numbers are concatenated as quoted text, e.g. AssesseeId 27 and fyear 2 give
                // tin_new='27' and fyear='2'.
                _htParam["SQL"] = "select * from cc_gst.cc_gst_pend_mas where form_id='6' and os_flag='O' and tin_new='" + AssesseeId + "' and trd_loc_cd='" + PremiseId + "' and fyear='" + fyear + "'";
            
                ds= (DataSet)ExecuteQuery( _htParam,ref webexception);

                WebtelError.InsertLog("success");
            }
            catch (Exception ex)
            {
                WebtelError.InsertLog("error");
                WebtelError.LogError(ex.ToString());
            }

            return ds;
        }

        public DataSet GetPendingData(double AssesseeId, double PremiseId, int fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            _htParam = new Dictionary<string, string>();
            
            try
            {
                _htParam["SQL"] = "select * from cc_gst.cc_gst_pend_mas where form_id='6' and os_flag='O' and tin_new='" + AssesseeId + "' and trd_loc_cd='" + PremiseId + "' and fyear='" + fyear + "'";

                // Both entries go to one ExecuteQuery call, so the detail rows are limited to
                // MonthId while the master rows from the first entry are not.
                _htParam["PendingDetails"] = "select * from cc_gst.cc_gst_pend_dtls where tin_new='" + AssesseeId + "' and trd_loc_cd='" + PremiseId + "' and fyear='" + fyear + "' and month_id=" + MonthId;

                ds = (DataSet)ExecuteQuery( _htParam,ref webexception);

                WebtelError.InsertLog("success");
            }
            catch (Exception ex)
            {
                WebtelError.InsertLog("error");
                WebtelError.LogError(ex.ToString());
            }

            return ds;
        }

        /// <summary>
        /// Removes the detail rows for one assessee, premise, year and month; unlike the selects,
        /// it logs nothing on success.
        /// </summary>
        public void DeletePendingDetailsData(double AssesseeId, double PremiseId, int fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            try
            { 
                string SQL = "delete from cc_gst_pend_dtls where tin_new='" + AssesseeId +
                "' and trd_loc_cd='" + PremiseId + "' and fyear='" + fyear + "' and month_id=" + MonthId;

                bool id_Result = ExecuteNonQuery(SQL, ref webexception);
            }
            catch (Exception ex)
            {
                WebtelError.InsertLog("error");
                WebtelError.LogError(ex.ToString());
            }

        }

        /// <summary>
        /// Deletes only master rows whose pend_form_id equals MasterId; detail rows are handled
        /// separately by DeletePendingDetailsData.
        /// </summary>
        public void DeletePendingMasterData(double MasterId, ref WebtelException.WebtelException webexception)
        {
            try
            {
               string SQL = "delete from cc_gst.cc_gst_pend_mas where pend_form_id = " + MasterId;

                bool id_Result = ExecuteNonQuery(SQL, ref webexception);
            }
            catch (Exception ex)
            {
                WebtelError.InsertLog("error");
                WebtelError.LogError(ex.ToString());
            }
           
        }

        /// <summary>
        /// Fetches only the pend_form_id column of matching detail rows, so callers can test for
        /// existing month data by row count.
        /// </summary>
        public DataSet CheckPendingData(double AssesseeId, double PremiseId, int fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            _htParam = new Dictionary<string, string>();

            try
            {
                _htParam["PendingDetails"] = "select pend_form_id from cc_gst.cc_gst_pend_dtls where tin_new='" + AssesseeId + "' and trd_loc_cd='" + PremiseId + "' and fyear='" + fyear + "' and month_id=" + MonthId;

                ds = (DataSet)ExecuteQuery( _htParam,ref webexception);

                WebtelError.InsertLog("success");
            }
            catch (Exception ex)
            {
                WebtelError.InsertLog("error");
                WebtelError.LogError(ex.ToString());
            }
            return ds;


        }
        #endregion
    }
}
