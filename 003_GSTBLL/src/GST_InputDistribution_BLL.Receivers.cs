/*
 * Forwards every input-distribution request of GST_InputDistribution_BLL to the remote object's
 * GST_InputDistribution_DALC_* members. Each method puts a fresh exception object in its out
 * parameter and hands it to the server by reference, so the server reports errors by filling that
 * object. Depending on the method, list and summary reads return either serialized bytes or a
 * DataSet. The period is always given as assessee, premise, financial year and month, plus an
 * eligibility flag.
 */
using System;
using System.Data;
using GSTDALC;

namespace GSTBLL
{
    /// <summary>The server receiver of GST_InputDistribution_BLL, joined to the server object's GST_InputDistribution_DALC_* members.</summary>
    public partial class GST_InputDistribution_BLL
    {
        static class GST_InputDistribution_DAL
        {
            /// <summary>
            /// The out parameter has to be assigned first because C# will not pass an unassigned
            /// out parameter by ref. This also leaves the caller an exception object even if the
            /// server never touches it.
            /// </summary>
            public static byte[] GetInvoiceList(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, int Fyear, int Monthid, int IsEligible, out BrasatiaException.BrasatiaException webexception, int FormOpenType)
            {
                webexception = new BrasatiaException.BrasatiaException();
                // FormOpenType comes last in this method's signature, after the exception, and is
                // passed to the server in that same position.
                return remoteClient.GST_InputDistribution_DALC_GetInvoiceList(Assesseeid, PremiseId, Fyear, Monthid, IsEligible, ref webexception, FormOpenType);
            }
            public static bool InsertDistributionRegister(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_InputDistribution_DALC_InsertDistribution(bData, ref webexception);
            }
            public static byte[] GetDistributionList(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, int Fyear, int Monthid, int IsEligible, out BrasatiaException.BrasatiaException webexception, int FormOpenType)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_InputDistribution_DALC_GetDistributionList(Assesseeid, PremiseId, Fyear, Monthid, IsEligible, ref webexception, FormOpenType);
            }
            /// <summary>
            /// Same shape as GetDistributionList, but routed to the server's pending-list member.
            /// </summary>
            public static byte[] GetDistributionListPending(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, int Fyear, int Monthid, int IsEligible, out BrasatiaException.BrasatiaException webexception, int FormOpenType)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_InputDistribution_DALC_GetDistributionListPending(Assesseeid, PremiseId, Fyear, Monthid, IsEligible, ref webexception, FormOpenType);
            }
            /// <summary>
            /// Unlike the byte-array readers, this one takes long ids and a string DocType and
            /// returns a DataSet.
            /// </summary>
            public static DataSet GetDrCrList(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, int Monthid, int IsEligible, string DocType, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_InputDistribution_DALC_GetDrCrList(Assesseeid, PremiseId, Fyear, Monthid, IsEligible, DocType, ref webexception);
            }
            public static byte[] GetDistributionSummary(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, int Monthid, int IsEligible, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_InputDistribution_DALC_GetDistributionSummary(Assesseeid, PremiseId, Fyear, Monthid, IsEligible, ref webexception);
            }
            public static DataSet GetDataForISDAdjustment(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, int Monthid, int IsEligible, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_InputDistribution_DALC_GetDataForISDAdjustment(Assesseeid, PremiseId, Fyear, Monthid, IsEligible, ref webexception);
            }
            /// <summary>
            /// DocType is an int here but a string in GetDrCrList, so callers must match the type
            /// each method expects.
            /// </summary>
            public static DataSet GetInvoiceSummary(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, int Monthid, int IsEligible, int DocType, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_InputDistribution_DALC_GetInvoiceSummary(Assesseeid, PremiseId, Fyear, Monthid, IsEligible, DocType, ref webexception);
            }
        }
    }
}
