/*
 * Reads and updates business-place and assessee records. Each method builds either SQL filter
 * fragments or whole queries as strings, keyed by names such as @Filter, @StrQry or @tmSelect. It
 * hands them, with this instance, to the application's shared select or insert helper. Each method
 * replaces its parameter dictionary at the start of the call, so keys from an earlier call never
 * collide with Dictionary.Add. Each method catches any exception, logs it through the base-class
 * handler, and returns what it held at that point: a new empty DataSet or false. The unit-code
 * lookups expect the returned tables to be named after the parameter keys.
 */
using System;
using System.Data;
using GSTUtility;
using System.Text;
using System.Collections.Generic;
using BrasatiaException;

namespace GSTDALC
{
	public partial class GST_BusinessPlace_DALC : BaseDALC
    {
        //This line is common to all these classes..
        private Dictionary<string, string> clsparameters;
        /// <summary>
        /// Dictionary used only by the by-id lookup. Like clsparameters, it is replaced on every
        /// call, so it holds only the last call's filter.
        /// </summary>
        private Dictionary<string, string> clsparametersId;

        public GST_BusinessPlace_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }

        public DataSet GetDataGST_BusinessPlaceList(long BusinessVerticalId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds;
            ds = new DataSet();
            clsparameters = new Dictionary<string, string>();
            try
            {

                // The fragment is left open: the trailing BusinessVertical_Id is either finished
                // with a value or removed by the branch below.
                string strfilter = "BusinessPlace_IsAlloted = 1 AND BusinessPlace_IsCurrent = 1 AND BusinessVertical_Id ";

                if (BusinessVerticalId >= 1)
                {
                    strfilter = strfilter + "=" + BusinessVerticalId;
                }
                else
                {
                    // LastIndexOf(" AND ") finds the join just before BusinessVertical_Id, so
                    // Substring drops that whole last clause while the earlier AND joins stay.
                    strfilter = strfilter.Substring(0, strfilter.LastIndexOf(" AND "));
                }
                clsparameters.Add("@Filter", strfilter);

                // Second filter keeps rows that are neither current nor allotted and whose
                // BusinessPlace_IsFlag is one of the listed values. The same complete-or-trim rule
                // applies.
                strfilter = "BusinessPlace_IsCurrent = 0 AND BusinessPlace_IsAlloted = 0 AND  BusinessPlace_IsFlag IN (2,4,8,16) AND BusinessVertical_Id ";
                if (BusinessVerticalId >= 1)
                {
                    strfilter = strfilter + "=" + BusinessVerticalId;
                }
                else
                {
                    strfilter = strfilter.Substring(0, strfilter.LastIndexOf(" AND "));
                }
                clsparameters.Add("@Filter2", strfilter);
                // The third and fourth filters differ only in the AssociateIndustry_Id they
                // require: 4 here and 2 below.
                strfilter = "BusinessPlace_IsCurrent = 0 AND BusinessPlace_IsAlloted = 0 AND AssociateIndustry_Id = 4 AND BusinessVertical_Id ";
                if (BusinessVerticalId >= 1)
                {
                    strfilter = strfilter + "=" + BusinessVerticalId;
                }
                else
                {
                    strfilter = strfilter.Substring(0, strfilter.LastIndexOf(" AND "));
                }
                clsparameters.Add("@Filter3", strfilter);
                strfilter = "BusinessPlace_IsCurrent = 0 AND BusinessPlace_IsAlloted = 0 AND  AssociateIndustry_Id = 2 AND BusinessVertical_Id ";
                if (BusinessVerticalId >= 1)
                {
                    // The extra leading space yields BusinessVertical_Id  =3 with two spaces,
                    // which SQL reads the same as the other filters.
                    strfilter = strfilter + " =" + BusinessVerticalId;
                }
                else
                {
                    strfilter = strfilter.Substring(0, strfilter.LastIndexOf(" AND "));
                }
                clsparameters.Add("@Filter4", strfilter);

                // All four keys go out in one Select call. Its DataSet replaces the empty one,
                // which the caller gets instead if an exception is thrown first.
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
        /// Looks up one allotted, current business place by id. prmId is a double, so a whole value
        /// such as 12 appends as BusinessPlace_Id= 12.
        /// </summary>
        public DataSet GetDataGST_BusinessPlaceById(double prmId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds;
            ds = new DataSet();
            clsparametersId = new Dictionary<string, string>();
            try
            {
                clsparametersId.Add("@Filter", "BusinessPlace_IsAlloted = 1 AND BusinessPlace_IsCurrent = 1 AND BusinessPlace_Id= " + prmId);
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


        public DataSet GetPremiseDataByGSTIN(string GSTIN, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds;
            ds = new DataSet();
            clsparameters = new Dictionary<string, string>();
            try
            {
                // A null GSTIN becomes an empty string, and backslashes and single quotes are
                // doubled, so AB'C gives GstBn='AB''C'. Only current rows with BusinessVertical_Id
                // 1, 2, 3 or 4 are kept.
                clsparameters.Add("@Filter", "GstBn='" + (GSTIN ?? string.Empty).Replace("\\", "\\\\").Replace("'", "''") + "' AND IsCurrent = 1 AND BusinessVertical_Id  IN (1,2,3,4)");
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

        public DataSet GetPremiseDataByUnitCode(string UnitCode, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds;
            ds = new DataSet();
            clsparameters = new Dictionary<string, string>();
            try
            {
                // Same null handling, escaping and vertical restriction as the GSTIN lookup,
                // applied to UnitCode instead of GstBn.
                clsparameters.Add("@Filter", "UnitCode = '" + (UnitCode ?? string.Empty).Replace("\\", "\\\\").Replace("'", "''") + "' AND IsCurrent = 1 AND BusinessVertical_Id  IN (1,2,3,4)");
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
        /// Marks a business place and its linked rows as not current and not allotted. DelFlag is
        /// added to each row's flag column rather than replacing it. From a flag of 0, DelFlag 4
        /// gives 4, and a second call with 4 gives 8.
        /// </summary>
        public bool UpdateDelFlag(long BusinessPlaceId, int DelFlag, ref BrasatiaException.BrasatiaException webexception)
        {
            bool blnRetVal = false;
            List<string> lstStrQry;
            lstStrQry = new List<string>();
            try
            {
                // The same BusinessPlaceId is matched against BusinessPlace_Id here and against
                // assessee_Id in the next two statements.
                lstStrQry.Add("UPDATE BusinessPlace SET BusinessPlace_IsFlag =(BusinessPlace_IsFlag +" + DelFlag + ") ,IsCurrent =0 ,IsAlloted=0  WHERE BusinessPlace_Id=" + BusinessPlaceId);
                lstStrQry.Add("UPDATE assessee SET Call_Back_Flag =(Call_Back_Flag +" + DelFlag + ") ,IsCurrent =0 ,IsAlloted=0  WHERE assessee_Id=" + BusinessPlaceId);
                lstStrQry.Add("UPDATE re_premisemapping SET PremisesFlag =(PremisesFlag +" + DelFlag + ") ,IsCurrent =0 ,IsAlloted=0  WHERE assessee_Id=" + BusinessPlaceId);
                // The three statements are passed together as one list to the insert helper, and
                // its bool result is returned. An exception leaves the result false.
                blnRetVal = obj_GSTApplicatationClass.obj_Insert_Method.Insert(this, lstStrQry, ref webexception);
                obj_GstBrasatiaExceptionHandler.HandleInfo(BrasatiaError, GetType() + ":Ending ActionName(" + methodInfo.GetCurrentMethod() + ")");
            }
            catch (Exception objException)
            {
                obj_GstBrasatiaExceptionHandler.HandleInfo(BrasatiaError, GetType() + ":in ActionName(" + methodInfo.GetCurrentMethod() + ")");
                BrasatiaException.BrasatiaException.LogException(BrasatiaError, objException.ToString());
            }
            return blnRetVal;
        }

        public DataSet GetUnitCode(long PremiseId, long userId, ref BrasatiaException.BrasatiaException webex)
        {
            DataSet ds = new DataSet();
            DataSet dstm = new DataSet();
            clsparameters = new Dictionary<string, string>();
            try
            {
                if (userId == 0)
                {
                    clsparameters.Add("@StrQry", "SELECT DISTINCT Assessee_UnitCode FROM assessee WHERE Premises_Id= " + PremiseId + " and Flag=255 AND IsCurrent=0 ");
                    ds = obj_GSTApplicatationClass.obj_Select_Method.Select(this, clsparameters, ref webex);
                }
                else
                {
                    clsparameters.Add("@tmSelect", "SELECT DISTINCT Assessee_UnitCode FROM assessee WHERE Premises_Id= " + PremiseId + " and assessee_Id= " + userId + " and Flag=255 AND IsCurrent=0 ");
                    clsparameters.Add("@StrQry", "SELECT DISTINCT Assessee_UnitCode FROM assessee WHERE Premises_Id= " + PremiseId + " and Flag=255 AND IsCurrent=0 ");
                    dstm = obj_GSTApplicatationClass.obj_Select_Method.Select(this, clsparameters, ref webex);
                    // Contains is checked first because indexing Tables with a missing name
                    // returns null rather than an empty table.
                    if (dstm.Tables.Contains("@tmSelect") && dstm.Tables["@tmSelect"].Rows.Count > 0)
                    {
                        // Copy is needed because a DataTable can belong to only one DataSet, so
                        // adding dstm's table directly would throw. The rename lets callers read
                        // @StrQry whichever query supplied the rows.
                        ds.Tables.Add(dstm.Tables["@tmSelect"].Copy());
                        ds.Tables["@tmSelect"].TableName = "@StrQry";
                    }
                    else
                    {
                        // When the assessee-specific query finds nothing, the premise-wide list is
                        // used instead.
                        ds.Tables.Add(dstm.Tables["@StrQry"].Copy());
                    }
                }
                obj_GstBrasatiaExceptionHandler.HandleInfo(webex, GetType() + ":Ending ActionName(" + methodInfo.GetCurrentMethod() + ")");
            }
            catch (Exception objException)
            {
                obj_GstBrasatiaExceptionHandler.HandleInfo(webex, GetType() + ":in ActionName(" + methodInfo.GetCurrentMethod() + ")");
                BrasatiaException.BrasatiaException.LogException(webex, objException.ToString());
            }
            return ds;
        }

        /// <summary>
        /// Lists distinct unit codes across all premises, using the same Flag 255 and IsCurrent 0
        /// conditions as GetUnitCode but with no premise or assessee filter.
        /// </summary>
        public DataSet GetAllUnitCode(ref BrasatiaException.BrasatiaException webex)
        {
            DataSet ds = new DataSet();
            clsparameters = new Dictionary<string, string>();
            try
            {
                StringBuilder sb = new StringBuilder();

                sb.Append("SELECT DISTINCT Assessee_UnitCode FROM assessee ");
                sb.Append("WHERE  Flag=255 AND IsCurrent=0 ");
                clsparameters.Add("@StrQry", sb.ToString());
                ds = obj_GSTApplicatationClass.obj_Select_Method.Select(this, clsparameters, ref webex);
                obj_GstBrasatiaExceptionHandler.HandleInfo(webex, GetType() + ":Ending ActionName(" + methodInfo.GetCurrentMethod() + ")");
            }
            catch (Exception objException)
            {
                obj_GstBrasatiaExceptionHandler.HandleInfo(webex, GetType() + ":in ActionName(" + methodInfo.GetCurrentMethod() + ")");
                BrasatiaException.BrasatiaException.LogException(webex, objException.ToString());
            }
            return ds;
        }

        public DataSet GetUnitCode_SingleUser(long PremiseId, long userId, ref BrasatiaException.BrasatiaException webex)
        {
            DataSet ds = new DataSet();
            clsparameters = new Dictionary<string, string>();
            try
            {
                if (userId > 0)
                {
                    clsparameters.Add("@tmSelect", "SELECT DISTINCT Assessee_UnitCode FROM assessee WHERE Premises_Id= " + PremiseId + " and assessee_Id= " + userId + " ");
                    ds = obj_GSTApplicatationClass.obj_Select_Method.Select(this, clsparameters, ref webex);
                }
                obj_GstBrasatiaExceptionHandler.HandleInfo(webex, GetType() + ":Ending ActionName(" + methodInfo.GetCurrentMethod() + ")");
            }
            catch (Exception objException)
            {
                obj_GstBrasatiaExceptionHandler.HandleInfo(webex, GetType() + ":in ActionName(" + methodInfo.GetCurrentMethod() + ")");
                BrasatiaException.BrasatiaException.LogException(webex, objException.ToString());
            }
            return ds;
        }


        public DataSet GST_GetAccountPkg(ref BrasatiaException.BrasatiaException webex)
        {
            DataSet ds = new DataSet();
            clsparameters = new Dictionary<string, string>();
            try
            {
                clsparameters.Add("@item_Id", "9020");
                ds = obj_GSTApplicatationClass.obj_Select_Method.Select(this, clsparameters, ref webex);
                obj_GstBrasatiaExceptionHandler.HandleInfo(webex, GetType() + ":Ending ActionName(" + methodInfo.GetCurrentMethod() + ")");
            }
            catch (Exception objException)
            {
                obj_GstBrasatiaExceptionHandler.HandleInfo(webex, GetType() + ":in ActionName(" + methodInfo.GetCurrentMethod() + ")");
                BrasatiaException.BrasatiaException.LogException(webex, objException.ToString());
            }
            return ds;
        }
    }
}
