/*
 * Reads and deletes partner rows keyed by assessee, premise and KMP id. Reads go through the base
 * parameter dictionary under "Operation" and OBJWEBTEL.ExecuteDataSet. Deletes build a literal
 * DELETE on gst_partner_master and pass it to ExecuteNonQuery. Each method traces and saves a
 * caught exception on WebtelError, then returns an empty DataSet or false. The two delete methods
 * differ only in whether fk_kmpid narrows the rows removed.
 */
using System;
using System.Data;
using System.Collections.Generic;
using WebtelException;

namespace GSTDALC
{
    public partial class GST_Partner_DALC : StatementDALC
    {

        /// <summary>
        /// Dictionary reassigned by GetParameters in both list overloads.
        /// </summary>
        Dictionary<string, string> htParam;
        /// <summary>
        /// Separate dictionary used only by GetDataGST_PartnerById.
        /// </summary>
        Dictionary<string, string> htTrns;
        /* Constructor Function */
        public GST_Partner_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass)
        { }

        /// <summary>
        /// This parameterless overload requests every row with the operation name "SelectAll".
        /// </summary>
        public DataSet GetDataGST_PartnerList(ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            htParam = GetParameters();
            try
            {
                htParam.Add("Operation", "SelectAll");
                ds = OBJWEBTEL.ExecuteDataSet(this, htParam, ref webexception);

                GSTApplicatationClass.saveTrace(this.WebtelError, "Exiting GST_Partner_DALC Bussiness");
            }
            catch (Exception Ex)
            {
                GSTApplicatationClass.saveTrace(this.WebtelError, "Error in GST_Partner_DALC Bussiness");
                ErrorHandlers.saveError(this.WebtelError, ErrorHandlers.GetWebtelExceptionFromExceptionObject(Ex));
            }
            return ds;
        }
        
        /// <summary>
        /// Filters on both ids. The doubles are concatenated in their string form, so 3 and 5 give
        /// fk_assesseeid =3 and fk_premiseid =5.
        /// </summary>
        public DataSet GetDataGST_PartnerList(double AssesseeId, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            htParam = GetParameters();
            try
            {

                htParam.Add("Operation", " fk_assesseeid =" + AssesseeId + " and fk_premiseid =" + PremiseId);
                ds = OBJWEBTEL.ExecuteDataSet(this, htParam, ref webexception);

                GSTApplicatationClass.saveTrace(this.WebtelError, "Exiting GST_Partner_DALC Bussiness");
            }

            catch (Exception Ex)
            {
                GSTApplicatationClass.saveTrace(this.WebtelError, "Error in GST_Partner_DALC Bussiness");
                ErrorHandlers.saveError(this.WebtelError, ErrorHandlers.GetWebtelExceptionFromExceptionObject(Ex));
            }
            return ds;
        }

        /// <summary>
        /// Fetches one row by sending " ItemValue=" followed by prmId under "Operation", for
        /// example " ItemValue=9" for 9.
        /// </summary>
        public DataSet GetDataGST_PartnerById(double prmId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            htTrns = GetParameters();
            try
            {
                #region "Assignment to Variables"
                htTrns.Add("Operation", String.Format(" ItemValue={0}", prmId));
                #endregion

                ds = OBJWEBTEL.ExecuteDataSet(this, htTrns, ref webexception);

                GSTApplicatationClass.saveTrace(this.WebtelError, "Exiting GST_Partner_DALC Bussiness");
            }
            catch (Exception Ex)
            {
                GSTApplicatationClass.saveTrace(this.WebtelError, "Error in GST_Partner_DALC Bussiness");
                ErrorHandlers.saveError(this.WebtelError, ErrorHandlers.GetWebtelExceptionFromExceptionObject(Ex));
            }
            return ds;

        }

        /// <summary>
        /// to delete Partner by Assessee Id and premise id
        /// </summary>
        public Boolean Delete_GST_PartnerByAsseseeIdPremiseId(double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            // Removes every partner row of the assessee and premise pair, whatever its KMP id, and
            // returns ExecuteNonQuery's result.
            Boolean blnRet = false;
            String strSQL = "";
            try
            {
                strSQL = String.Format(@"delete from gst_partner_master where fk_assesseeid ={0} and fk_premiseid ={1}"
                    , Assesseeid, PremiseId);
                blnRet = OBJWEBTEL.ExecuteNonQuery(this, strSQL, ref webexception);

                GSTApplicatationClass.saveTrace(this.WebtelError, "Exiting GST_Partner_DALC Bussiness");
            }
            catch (Exception Ex)
            {
                // Reset here because the trace call after ExecuteNonQuery can throw after blnRet
                // has already been set to true.
                blnRet = false;
                GSTApplicatationClass.saveTrace(this.WebtelError, "Error in GST_Partner_DALC Bussiness");
                ErrorHandlers.saveError(this.WebtelError, ErrorHandlers.GetWebtelExceptionFromExceptionObject(Ex));
            }
            return blnRet;
        }
        /// <summary>
        /// Same as the previous delete but also requires fk_kmpid to match, so only rows for that
        /// one KMP id under the assessee and premise are removed. For ids 3, 5 and 8 the statement
        /// ends with fk_kmpid=8.
        /// </summary>
        public Boolean Delete_GST_PartneryByAsseseeIdPremiseIdKMPId(double Assesseeid, double PremiseId, double KMPId, ref WebtelException.WebtelException webexception)
        {
            Boolean blnRet = false;
            String strSQL = "";
            try
            {
                strSQL = String.Format(@"delete from gst_partner_master where fk_assesseeid ={0} and fk_premiseid ={1} and fk_kmpid={2}"
                    , Assesseeid, PremiseId, KMPId);
                blnRet = OBJWEBTEL.ExecuteNonQuery(this, strSQL, ref webexception);

                GSTApplicatationClass.saveTrace(this.WebtelError, "Exiting GST_Partner_DALC Bussiness");
            }
            catch (Exception Ex)
            {
                blnRet = false;
                GSTApplicatationClass.saveTrace(this.WebtelError, "Error in GST_Partner_DALC Bussiness");
                ErrorHandlers.saveError(this.WebtelError, ErrorHandlers.GetWebtelExceptionFromExceptionObject(Ex));
            }
            return blnRet;
        }
    }
}
