/*
 * Groups the rate-wise insert, delete and reads under one static class that forwards to the server
 * object. The reads and the delete are keyed by assessee, premise and year only, with no month.
 * The invoice-wise read adds form type, section and the POS string. Each method makes a new error
 * carrier for its out parameter before passing it by ref.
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
    /// <summary>The server receivers of GST_ratewisedata_BLL, joined to the server object's members.</summary>
    public partial class GST_ratewisedata_BLL
    {
        static class GST_ratewisedata_DALC
        {
            public static bool InsertRateWiseData(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_RatewiseData_DALC(bData, ref webexception);
            }
            /// <summary>
            /// Despite the month in its name, this call passes no month, so the server member is
            /// given only the year.
            /// </summary>
            public static DataSet GetCurrentMonthData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_ratewise_DAL(AssesseeId, PremiseId, Fyear, ref webexception);
            }
            /// <summary>
            /// Takes no row data; the server member receives only the assessee, premise and year.
            /// </summary>
            public static bool DeleteDataRateWise(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.DeleteDataRateWise_DAL(AssesseeId, PremiseId, Fyear, ref webexception);
            }
            public static DataSet GetRateWiseData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_ratewiseReport_DAL(AssesseeId, PremiseId, Fyear, ref webexception);
            }
            /// <summary>
            /// section is passed as a ReturnModule value and POS as text, both unchanged.
            /// </summary>
            public static DataSet GetInvoiceWiseData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int Formtype, ReturnModule section, string POS, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_InvoicewiseReport_DAL(AssesseeId, PremiseId, Fyear, Formtype, section, POS, ref webexception);
            }
        }
    }
}
