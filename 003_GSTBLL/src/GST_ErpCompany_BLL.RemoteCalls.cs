/*
 * Exposes an ERP company insert and two list reads to GST_ErpCompany_BLL. Unlike the sibling
 * wrappers, these server members take the WebtelException directly, so no conversion happens and
 * the server fills the caller's carrier in place.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server object's members under the names and carrier types GST_ErpCompany_BLL calls them by.</summary>
    internal static partial class RemoteCalls
    {
        public static bool Insert_ErpComapny(this GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
        {
            // An out parameter counts as unassigned until it is written, so it gets a new instance
            // here before it can be passed by ref. Whatever the server leaves in it is what the
            // caller receives.
            webexception = new WebtelException.WebtelException();
            return remoteClient.GST_ErpCompany_DALC_Insert(bData, ref webexception);
        }
        public static DataSet GetAllErpCompanyList(this GetRemotClassObject remoteClient, out WebtelException.WebtelException webexception)
        {
            webexception = new WebtelException.WebtelException();
            return remoteClient.GST_ErpCompany_DALC_GetAllErpCompanyList(ref webexception);
        }
        public static DataSet GetAllErpCompanyListByPremiseID(this GetRemotClassObject remoteClient, double PremiseID, out WebtelException.WebtelException webexception)
        {
            webexception = new WebtelException.WebtelException();
            return remoteClient.GST_ErpCompany_DALC_GetAllErpCompanyListByPremiseID(PremiseID, ref webexception);
        }
    }
}
