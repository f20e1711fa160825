/*
 * Fetches the attachment data of an email design template and returns it serialized as bytes.
 * GetReportData sends two named queries to the "GST_DLL_EmailDesign" source and reads a row count
 * from the CHECKPARAMETERS table. Only when that count is positive does it copy the
 * DESIGN_ATTACHMENT_BLOB table into a fresh DataSet and convert it to a byte array. On any
 * exception it marks webex as failed, logs the error and returns null.
 */
using System;
using System.Collections.Generic;
using System.Data;
using WebM.Entities;
using WebtelException;
using ICSharpCode.SharpZipLib;

using System.Windows.Forms;
using WebGSTUtil;

namespace GSTDALC
{
    [Serializable]
    public partial class GST_EmailDesign_DALC : BaseDALC
    {

        public GST_EmailDesign_DALC(GSTApplicatationClass obj_)
            : base(obj_)
        {

        }
        /// <summary>
        /// Instance field that each call replaces with a new dictionary, so calls on one instance
        /// share it.
        /// </summary>
        Dictionary<string, string> lstQuery;

        public byte[] GetReportData(int templateId, ref WebtelException.WebtelException webex)
        {
            DataSet dsBrandTemplate = new DataSet();
            byte[] bEmailDesign = null;
            try
            {
                 lstQuery = new Dictionary<string, string>();
                 // A positive id adds an equality filter, so 5 gives "COMPANY_BRAND_ID=5"; zero or
                 // a negative id leaves only the bare column name.
                 lstQuery.Add("CHECKPARAMETERS", "COMPANY_BRAND_ID" + ((templateId > 0) ? "=" + templateId.ToString() : ""));
                 lstQuery.Add("DESIGN_ATTACHMENT_BLOB", "ED_TEMPLATE_ID" + (templateId > 0 ? "=" + templateId.ToString() : ""));
                dsBrandTemplate = this.GetSqlData("GST_DLL_EmailDesign", lstQuery, ref webex);
                // Success is recorded before the result is inspected; a later exception in the try
                // block overwrites it with failure.
                FunctionResult.SetObjectException(webex, Constants.OPERATION_SUCCESS);

                // nrows stays 0 if the DataSet is null, has no tables, lacks CHECKPARAMETERS or
                // that table has no rows, and the method then returns null.
                int nrows = 0;
                if (dsBrandTemplate != null)
                {
                    if (dsBrandTemplate.Tables.Count > 0)
                    {
                        if (dsBrandTemplate.Tables["CHECKPARAMETERS"] != null)
                        {
                            if (dsBrandTemplate.Tables["CHECKPARAMETERS"].Rows.Count > 0)
                            {
                                nrows = Convert.ToInt32(dsBrandTemplate.Tables["CHECKPARAMETERS"].Rows[0]["NROWS"]);
                            }
                        }
                    }
                }

                if (nrows > 0)
                {
                    DataSet tempds = new DataSet();
                    // Copy is needed because a DataTable can belong to only one DataSet, and
                    // adding the original would throw.
                    tempds.Tables.Add(dsBrandTemplate.Tables["DESIGN_ATTACHMENT_BLOB"].Copy());
                    bEmailDesign = ModFunctions.DataSetToByteArray(tempds);
                    dsBrandTemplate = null;
                }

            }
            catch (Exception ex)
            {
                FunctionResult.SetObjectException(webex, Constants.OPERATION_FAIL);
                ModFunctions.LogMessage(webex, ex.ToString());
            }

            return bEmailDesign;
        }


    }
}
