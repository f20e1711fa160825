/*
 * Creates GSTR7 entities and passes GSTR7 inserts and two current-month reads to the remote
 * client. Each method fills a local BrasatiaException through the remote call. It then converts
 * that exception with ExceptionCarrier.AsWebtel into the caller's out WebtelException, so the
 * conversion runs only when the remote call returns normally.
 */
using System;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The server receiver and entity maker of Gst_GSTR7_BLL, joined to the server object's members.</summary>
    public partial class Gst_GSTR7_BLL
    {
        static class Gst_GSTR7_Factory
        {
            /// <summary>
            /// Returns a new, default-constructed GST_Gstr7 on each call.
            /// </summary>
            public static GST_Gstr7 CreateGst_GSTR7() { return new GST_Gstr7(); }
        }
        static class clsGst_GSTR7
        {
            /// <summary>
            /// The bool result and the converted exception are independent outputs, and callers
            /// need to check both.
            /// </summary>
            public static bool InsertGST_GSTR7(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_GSTR7_DALC(bData, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            /// <summary>
            /// Maps to the remote current-month query. The long method name adds no filtering of
            /// its own.
            /// </summary>
            public static DataSet GetSectionWiseDetailsOfInwardAndSupplySuppliedForCurrentMonth(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST_GSTR7_DALC_GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            /// <summary>
            /// Despite the Gstr2 in its name, this calls the GSTR7 section-wise summary remote
            /// method with the same four scoping arguments.
            /// </summary>
            public static DataSet GetGstr2SectionWiseSummaryData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST_GSTR7_DALC_GetSectionWiseSummaryData(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
    }
}
