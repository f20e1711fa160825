/*
 * Server receivers for GST_1RHSNSummary_OutSup_BLL: the nested db class inserts, updates and reads
 * the outward-supply HSN summary through the server object. Every method takes the same steps:
 * create a local BrasatiaException, pass it by ref to one server member, turn it into the
 * WebtelException out value with ExceptionCarrier.AsWebtel, then return the member's result. The
 * out parameter is assigned only after the server call returns, from the object that call has
 * seen.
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
    /// <summary>The server receivers of GST_1RHSNSummary_OutSup_BLL, joined to the server object's members.</summary>
    public partial class GST_1RHSNSummary_OutSup_BLL
    {
        static class db
        {
            public static bool DA_InsertGST_1RHSNSummary_OutSup(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                // A local is needed because the server member wants a BrasatiaException by ref,
                // while the caller receives a WebtelException. The two types meet only through
                // ExceptionCarrier.
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_1RHSNSummary_OutSup_DALC_InsertGST_1RHSNSummary_OutSup(bData, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static bool DA_UpdateHSNSummary(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_1RHSNSummary_OutSup_DALC_UpdateHSNSummary(bData, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            /// <summary>
            /// The argument order differs from the other readers here. Return type, month and year
            /// come before assessee and premise, and the server member gets them in that same
            /// order. The ids are double here, but long in the methods below.
            /// </summary>
            public static DataSet DA_GetGST_1RHSNSummary_OutSup(GetRemotClassObject remoteClient, int pm_ReturnType, int pm_Month, int pm_Fyear, double pm_AssesseeId, double pm_PremiseId, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST_1RHSNSummary_OutSup_DALC_GetDataGST_1RHSNSummary_OutSupList(pm_ReturnType, pm_Month, pm_Fyear, pm_AssesseeId, pm_PremiseId, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            /// <summary>
            /// Returns the server member's bool for the given year, month and Rtype unchanged. The
            /// exception comes out as webex rather than webexception, which matters only to callers
            /// that use named arguments.
            /// </summary>
            public static bool DA_IsSavedQtr(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, int Rtype, out WebtelException.WebtelException webex)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_1RHSNSummary_OutSup_DALC_IsSavedQtrly(AssesseeId, PremiseId, Fyear, MonthId, Rtype, ref e);
                webex = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            /// <summary>
            /// MonthId is a string here, while the other months in this class are int. It goes to
            /// the server member unparsed, so its format is whatever that member expects.
            /// </summary>
            public static DataSet DA_GetQtrlyData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, string MonthId, int Rtype, out WebtelException.WebtelException webex)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST_1RHSNSummary_OutSup_DALC_GetQtrlyData(AssesseeId, PremiseId, Fyear, MonthId, Rtype, ref e);
                webex = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            /// <summary>
            /// The two annual readers take no month at all. Sales and Purchase differ only in which
            /// server member they call.
            /// </summary>
            public static DataSet DA_GetHSNFromSales_Annual(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, out WebtelException.WebtelException webex)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST_1RHSNSummary_OutSup_DALC_GetHSNFromSalesAnnual(AssesseeId, PremiseId, Fyear, ref e);
                webex = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet DA_GetHSNFromPurchase_Annual(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, out WebtelException.WebtelException webex)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST_1RHSNSummary_OutSup_DALC_GetHSNFromPurchaseAnnual(AssesseeId, PremiseId, Fyear, ref e);
                webex = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
    }
}
