using System;
using System.Collections.Generic;
using System.Data;
using WebGSTUtil;
using BrasatiaException;
using MySql.Data.MySqlClient;
using GSTUtility;

namespace GSTDALC
{
    public partial class SaleRegisterMaster_DALC : BaseDALC
    {
        /// <summary>
        /// webexception is passed by ref straight through to SelectQueryDS, so whatever that call
        /// sets is visible to the caller. AssesseeId and PremiseId are doubles and become text
        /// through string concatenation, so a whole value such as 42 appears as 42 in the parameter
        /// string.
        /// </summary>
        public DataSet GSTR1_GetHSNSummaryData(double AssesseeId, double PremiseId, int Fyear, int MonthId, int ReturnType, ref BrasatiaException.BrasatiaException webexception)
        {

            // Starts as an empty DataSet and is replaced only by the result of SelectQueryDS. If a
            // failure happens before that and the handler does not throw, the caller receives this
            // empty set.
            DataSet Dset = new DataSet();
            // LstQuery is a member, not a local. Each call replaces it with a fresh dictionary, so
            // queries from an earlier call on the same instance are never carried into this batch.
            LstQuery = new Dictionary<string, string>();
            try
            {
                #region "Common Material DC & SaleReturn"

                /*Material Details Start*/
                if (ApplicationRegistration_DALC.ApplicationDatatype == SetApplicationDataType.I)
                {
                    switch(ReturnType) 
                    {
                        case (int)ReturnTypeEnum.GSTR1:  //Sales
                            // Assigning through the indexer rather than Add means a repeated key
                            // overwrites instead of throwing. With AssesseeId 7, PremiseId 3,
                            // Fyear 2 and MonthId 5, each group reads
                            // AssesseeId=7&PremiseId=3&Fyear=2&MonthNo=5&Type=, and the group is
                            // appended three times.
                            LstQuery["QRYMaterial"] = @"GSTR1_HSN_Material_DC_SALE_QRY?" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&Fyear=" + Fyear + "&MonthNo=" + MonthId + "&Type=" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&Fyear=" + Fyear + "&MonthNo=" + MonthId + "&Type=" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&Fyear=" + Fyear + "&MonthNo=" + MonthId + "&Type=";
                            // The same Fyear and MonthId values are sent here under the FromDate
                            // and ToDate parameter names rather than Fyear and MonthNo.
                            LstQuery["QRY_B2C_SALESORDER"] = @"GSTR1_HSN_Material_DC_SALE_QRY?" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&FromDate=" + Fyear + "&ToDate=" + MonthId + "&Type=" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&FromDate=" + Fyear + "&ToDate=" + MonthId + "&Type=" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&FromDate=" + Fyear + "&ToDate=" + MonthId + "&Type=";
                            LstQuery["QRYMaterialDocument"] = @"GSTR1_HSN_Material_DC_SALE_QRY?" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&Fyear=" + Fyear + "&MonthNo=" + MonthId + "&Type=" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&Fyear=" + Fyear + "&MonthNo=" + MonthId + "&Type=" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&Fyear=" + Fyear + "&MonthNo=" + MonthId + "&Type=";
                            // This key and the next use the ficyr and mthnm2 parameter names for
                            // the year and month values.
                            LstQuery["QRYMaterialRCM_NOGST"] = @"GSTR1_HSN_Material_DC_SALE_QRY?" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&ficyr=" + Fyear + "&mthnm2=" + MonthId + "&Type=" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&ficyr=" + Fyear + "&mthnm2=" + MonthId + "&Type=" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&ficyr=" + Fyear + "&mthnm2=" + MonthId + "&Type=";
                            // The parameter group is repeated nine times in this string, against
                            // three for the other GSTR1 keys in this branch.
                            LstQuery["QRYDCMaterialWithoutInvError"] = @"GSTR1_HSN_Material_DC_SALE_QRY?" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&ficyr=" + Fyear + "&mthnm2=" + MonthId + "&Type=" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&ficyr=" + Fyear + "&mthnm2=" + MonthId + "&Type=" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&ficyr=" + Fyear + "&mthnm2=" + MonthId + "&Type=" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&ficyr=" + Fyear + "&mthnm2=" + MonthId + "&Type=" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&ficyr=" + Fyear + "&mthnm2=" + MonthId + "&Type=" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&ficyr=" + Fyear + "&mthnm2=" + MonthId + "&Type=" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&ficyr=" + Fyear + "&mthnm2=" + MonthId + "&Type=" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&ficyr=" + Fyear + "&mthnm2=" + MonthId + "&Type=" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&ficyr=" + Fyear + "&mthnm2=" + MonthId + "&Type=";
                            LstQuery["QRYMaterialGroup"] = @"GSTR1_HSN_Material_DC_SALE_QRY?" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&FromDate=" + Fyear + "&ToDate=" + MonthId + "&Type=" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&FromDate=" + Fyear + "&ToDate=" + MonthId + "&Type=" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&FromDate=" + Fyear + "&ToDate=" + MonthId + "&Type=";
                            break;


                        case (int)ReturnTypeEnum.GSTR2:  //Purchase
                            LstQuery["QRYMaterial"] = @"GSTR2_HSN_Material_QRY?" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&Fyear=" + Fyear + "&MonthNo=" + MonthId + "&Type=" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&Fyear=" + Fyear + "&MonthNo=" + MonthId + "&Type=";
                            break;

                    }
                }
                else if (ApplicationRegistration_DALC.ApplicationDatatype == SetApplicationDataType.O)
                {
                    switch (ReturnType)
                    {
                        case (int)ReturnTypeEnum.GSTR1:  //Sales
                            LstQuery["QRYMaterial"] = @"GSTR1_HSN_SE1_MATERIAL_QRY?" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&Fyear=" + Fyear + "&MonthNo=" + MonthId + "&Type=" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&Fyear=" + Fyear + "&MonthNo=" + MonthId + "&Type=";
                            LstQuery["QRYMaterialDocument"] = @"GSTR1_HSN_SE1_MATERIAL_QRY?" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&Fyear=" + Fyear + "&MonthNo=" + MonthId + "&Type=" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&Fyear=" + Fyear + "&MonthNo=" + MonthId + "&Type=";
                            // The FromDate/ToDate keys in this branch carry a single parameter
                            // group, unlike the three in their I-branch counterparts.
                            LstQuery["QRY_B2C_SALESORDER"] = @"GSTR1_HSN_SE1_MATERIAL_QRY?" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&FromDate=" + Fyear + "&ToDate=" + MonthId + "&Type=";
                            LstQuery["QRYMaterialGroup"] = @"GSTR1_HSN_SE1_MATERIAL_QRY?" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&FromDate=" + Fyear + "&ToDate=" + MonthId + "&Type=";
                            LstQuery["QRYMaterialRCM_NOGST"] = @"GSTR1_HSN_SE1_MATERIAL_QRY?" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&ficyr=" + Fyear + "&mthnm2=" + MonthId + "&Type=" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&ficyr=" + Fyear + "&mthnm2=" + MonthId + "&Type=" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&ficyr=" + Fyear + "&mthnm2=" + MonthId + "&Type=";
                            LstQuery["QRYDCMaterialWithoutInvError"] = @"GSTR1_HSN_SE1_MATERIAL_QRY?" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&ficyr=" + Fyear + "&mthnm2=" + MonthId + "&Type=" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&ficyr=" + Fyear + "&mthnm2=" + MonthId + "&Type=" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&ficyr=" + Fyear + "&mthnm2=" + MonthId + "&Type=" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&ficyr=" + Fyear + "&mthnm2=" + MonthId + "&Type=" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&ficyr=" + Fyear + "&mthnm2=" + MonthId + "&Type=" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&ficyr=" + Fyear + "&mthnm2=" + MonthId + "&Type=" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&ficyr=" + Fyear + "&mthnm2=" + MonthId + "&Type=" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&ficyr=" + Fyear + "&mthnm2=" + MonthId + "&Type=" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&ficyr=" + Fyear + "&mthnm2=" + MonthId + "&Type=";

                            break;


                        case (int)ReturnTypeEnum.GSTR2:  //Purchase
                            LstQuery["QRYMaterial"] = @"GSTR2_HSN_Material_QRY?" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&Fyear=" + Fyear + "&MonthNo=" + MonthId + "&Type=" + "AssesseeId" + "=" + AssesseeId + "&PremiseId=" + PremiseId + "&Fyear=" + Fyear + "&MonthNo=" + MonthId + "&Type=";
                            break;

                    }        
                }
                /*Material Details End*/

                #endregion
                
                Dset =DataBaseExecuteClass.SelectQueryDS(this, LstQuery, ref webexception);
                
                // Written only after SelectQueryDS returns without throwing. BrasatiaError is a
                // member value that this method does not set.
                log.WriteToFile(BrasatiaError, GSTUtility.ApplicationMessages.ECMSGTAC);
            }
            catch (Exception ex)
            {
                // Logs the failure message before the exception is passed to the GST exception
                // handler, so the log entry is written whatever that handler does.
                log.WriteToFile(BrasatiaError, GSTUtility.ApplicationMessages.ECMSGTAF);
                GSTUtility.ExceptionHandler.throwGSTException(BrasatiaError, ex);
            }
            // Reached on success, or after the catch block if the handler returns instead of
            // throwing.
            return Dset;
        }

    }


}
