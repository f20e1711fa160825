/*
 * Reads and updates KMP rows through the base class's keyed-parameter mechanism. Each method takes
 * a fresh dictionary from GetParameters, adds an operation name or filter fragment under keys such
 * as "Operation", and passes it to OBJWEBTEL, which runs it against this object. Every method
 * wraps its query in a try block whose catch writes a trace and saves the error through
 * ErrorHandlers, then returns its default: an empty DataSet or false. The htParam and htTrns
 * fields are overwritten on each call rather than carried between calls.
 */
using System;
using System.Data;
using System.Collections.Generic;
using WebtelException;

namespace GSTDALC
{
    public partial class GST_KMP_DALC : StatementDALC
    {

        /// <summary>
        /// Working dictionary reassigned by GetParameters at the start of the list, by-assessee and
        /// delete methods; IsPANExist declares its own local of the same name instead.
        /// </summary>
        Dictionary<string, string> htParam;
        /// <summary>
        /// Separate working dictionary used only by GetDataGST_KMPById.
        /// </summary>
        Dictionary<string, string> htTrns;
        /* Constructor Function */
        public GST_KMP_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass)
        { }

        /// <summary>
        /// Asks for the full list by putting the operation name "SelectAll" under "Operation"; on
        /// an exception the freshly created empty DataSet is returned.
        /// </summary>
        public DataSet GetDataGST_KMPList(ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            htParam = GetParameters();
            try
            {
                htParam.Add("Operation", "SelectAll");
                ds = OBJWEBTEL.ExecuteDataSet(this, htParam, ref webexception);

                GSTApplicatationClass.saveTrace(this.WebtelError, "Exiting GST_KMP_DALC Bussiness");
            }
            catch (Exception Ex)
            {
                GSTApplicatationClass.saveTrace(this.WebtelError, "Error in GST_KMP_DALC Bussiness");
                ErrorHandlers.saveError(this.WebtelError, ErrorHandlers.GetWebtelExceptionFromExceptionObject(Ex));
            }
            return ds;
        }
        
        /// <summary>
        /// The filter column depends on ApplicationRegistration_DALC.ApplicationDatatype: 1 filters
        /// on typeid, 2 on assesseeid, and any other value adds no "Operation" key. For AssesseeId
        /// 42 under datatype 1 the entries are " typeid=42" and " typeid2=42".
        /// </summary>
        public DataSet GetDataGST_KMPListByAssesseeId(double AssesseeId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            htParam = GetParameters();
            try
            {
                if ((int)ApplicationRegistration_DALC.ApplicationDatatype == 1)
                {
                    htParam.Add("Operation", String.Format(" typeid={0}", AssesseeId));
                }

                else if ((int)ApplicationRegistration_DALC.ApplicationDatatype == 2)
                {
                    htParam.Add("Operation", String.Format(" assesseeid={0}", AssesseeId));
                }
                // This entry is added whatever the datatype, so the typeid2 filter goes out
                // alongside the first one.
                htParam.Add("Operation2", String.Format(" typeid2={0}", AssesseeId));
                ds = OBJWEBTEL.ExecuteDataSet(this, htParam, ref webexception);

                GSTApplicatationClass.saveTrace(this.WebtelError, "Exiting GST_KMP_DALC Bussiness");
            }

            catch (Exception Ex)
            {
                GSTApplicatationClass.saveTrace(this.WebtelError, "Error in GST_KMP_DALC Bussiness");
                ErrorHandlers.saveError(this.WebtelError, ErrorHandlers.GetWebtelExceptionFromExceptionObject(Ex));
            }
            return ds;
        }

        /// <summary>
        /// Looks up one row by formatting the id into " ItemValue={0}" under "Operation", so 7
        /// gives " ItemValue=7".
        /// </summary>
        public DataSet GetDataGST_KMPById(double prmId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            htTrns = GetParameters();
            try
            {
                #region "Assignment to Variables"
                htTrns.Add("Operation", String.Format(" ItemValue={0}", prmId));
                #endregion

                ds = OBJWEBTEL.ExecuteDataSet(this, htTrns, ref webexception);

                GSTApplicatationClass.saveTrace(this.WebtelError, "Exiting GST_KMP_DALC Bussiness");
            }
            catch (Exception Ex)
            {
                GSTApplicatationClass.saveTrace(this.WebtelError, "Error in GST_KMP_DALC Bussiness");
                ErrorHandlers.saveError(this.WebtelError, ErrorHandlers.GetWebtelExceptionFromExceptionObject(Ex));
            }
            return ds;
        }


        /// <summary>
        /// This function is used to delete KMP
        /// </summary>
        /// <param name="KMPId">KMPId</param>
        /// <param name="DelFlag">DelFlag</param>
        /// <param name="webexception">webexception</param>
        /// <returns>blnRet</returns>
        public bool UpdateDelFlag(Int64 KMPId, int DelFlag, ref WebtelException.WebtelException webexception)
        {
            // Stays false if anything throws, including GetParameters, which here sits inside the
            // try, unlike in the getters.
            bool blnRet = false;

            try
            {
                htParam = GetParameters();
                htParam.Add("Operation", "UpdDelFlag");
                // Both values travel as strings under their own keys, so KMPId 15 and DelFlag 1
                // become "15" and "1". ExecuteBool's result is returned unchanged.
                htParam.Add("ItemIndex", Convert.ToString(KMPId));
                htParam.Add("DelFlag", Convert.ToString(DelFlag));
                blnRet = OBJWEBTEL.ExecuteBool(this, htParam, ref webexception);

                GSTApplicatationClass.saveTrace(this.WebtelError, "Exiting GST_KMP_DALC Bussiness");
            }

            catch (Exception Ex)
            {
                GSTApplicatationClass.saveTrace(this.WebtelError, "Error in GST_KMP_DALC Bussiness");
                ErrorHandlers.saveError(this.WebtelError, ErrorHandlers.GetWebtelExceptionFromExceptionObject(Ex));
            }
            return blnRet;
        }

        /// <summary>
        /// Returns true when the query gives at least one row for this PAN, excluding rows
        /// whose typeid2 equals AssesseeId. No match, a missing table, or an exception all
        /// give false.
        /// </summary>
        public Boolean IsPANExist(double AssesseeId, String PAN, ref WebtelException.WebtelException webexception)
        {
            Boolean blnRet = false;
            DataSet ds = new DataSet();
            // This local shadows the htParam field, so the check leaves the field untouched.
            Dictionary<string, string> htParam = GetParameters();
            try
            {
                // Single quotes in the PAN are doubled before it is placed between quotes, so a
                // PAN written as AB'C is sent as AB''C.
                htParam.Add("Operation", " pan='" + Convert.ToString(PAN).Replace("'", "''") + "' and typeid2 <> " + AssesseeId);
                ds = OBJWEBTEL.ExecuteDataSet(this, htParam, ref webexception);
                if (ds != null)
                {
                    // The result table is looked up by the name "Operation", the same key the
                    // filter was sent under.
                    if (ds.Tables["Operation"] != null)
                    {
                        if (Convert.ToInt32(ds.Tables["Operation"].Rows.Count) > 0)
                        {
                            blnRet = true;
                        }
                    }
                }

                GSTApplicatationClass.saveTrace(this.WebtelError, "Exiting GST_KMP_DALC Bussiness");
            }
            catch (Exception Ex)
            {
                GSTApplicatationClass.saveTrace(this.WebtelError, "Error in GST_KMP_DALC Bussiness");
                ErrorHandlers.saveError(this.WebtelError, ErrorHandlers.GetWebtelExceptionFromExceptionObject(Ex));
            }
            return blnRet;
        }
    }
}
