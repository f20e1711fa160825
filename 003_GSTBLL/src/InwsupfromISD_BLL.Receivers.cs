/*
 * Forwards the ISD inward-supply saves and deletes, and the GSTR-3B, GSTR-2A and distribution
 * queries, to the remote server object through three receiver classes. Two carrier styles are
 * mixed here. Most receivers create a BrasatiaException and pass that object by ref, so the server
 * writes into it directly. The B2B2B, quarterly and quarterly-amendment receivers instead call
 * server members that fill a WebtelException, then convert it with ExceptionCarrier.AsBrasatia.
 * Either way the caller gets a BrasatiaException. Monthly lookups take the month as an int, while
 * the GetGSTR2ACDNB2B family and the quarterly ones take a string and forward it unchanged.
 */
using System;
using System.Data;
using GSTDALC;

namespace GSTBLL
{
    /// <summary>The server receivers of InwsupfromISD_BLL, joined to the server object's members.</summary>
    public partial class InwsupfromISD_BLL
    {
        /// <summary>
        /// Receivers for inward-supply saves and deletes, the 3B and 2A report queries, and the
        /// party lookup.
        /// </summary>
        static class objGST_InwsupfromISD
        {
            /// <summary>
            /// The rows arrive already serialized to byte[], and this receiver does not inspect
            /// them.
            /// </summary>
            public static bool InsertInwsupfromISD(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.InwsupfromISD_DALC_InsertInwsupfromISD(bData, ref webexception);
            }
            /// <summary>
            /// returnPeriod and Type are passed on as given, alongside the numeric year and month,
            /// so the server receives both forms of the period.
            /// </summary>
            public static DataSet GetGSTR_3BJsonData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, string returnPeriod, string Type, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.Get3bjsondata(AssesseeId, PremiseId, Fyear, MonthId, returnPeriod, Type, ref webexception);
            }
            public static DataSet GetGSTR_3Bvs1(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.Get3bVs1(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
            /// <summary>
            /// The yearly and yearly-refund lookups still take a month, which is forwarded together
            /// with the year.
            /// </summary>
            public static DataSet GetGSTR2AYearly(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GetYearlyJson(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
            public static DataSet GetGSTR2AYearlyRefund(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GetYearlyJsonRefund(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
            /// <summary>
            /// MonthId is a string here rather than an int, and it is forwarded unchanged.
            /// </summary>
            public static DataSet GetGSTR2ACDNB2B(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, string MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.CHECKDATACDNB2B(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
            public static DataSet GetGSTR2ACDNB2B2B(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, string MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                // The server member behind this lookup takes a WebtelException, so the carrier is
                // created in that type and converted once the call returns.
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.CHECKDATACDNB2B2B(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public static DataSet GetGSTR2ACDNB2B2BAcct(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, string MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                // Same conversion as GetGSTR2ACDNB2B2B; only the server member differs.
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.CHECKDATACDNB2B2BAcct(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            /// <summary>
            /// The party is looked up by an int id alone, with no assessee or premise.
            /// </summary>
            public static DataSet GetPartyById(GetRemotClassObject remoteClient, int prmPartyId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.InwsupfromISD_DALC_GetDataParty_ById(prmPartyId, ref webexception);
            }
            /// <summary>
            /// Takes no period, only the assessee and premise ids, which it forwards as doubles.
            /// </summary>
            public static bool DeleteInwsupfromISD(GetRemotClassObject remoteClient, double AsseesseID, double PremiseID, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.InwsupfromISD_DALC_DeleteInwsupfromISD(AsseesseID, PremiseID, ref webexception);
            }
        }
        /// <summary>
        /// Receivers for the inter-state distribution lists, monthly and quarterly.
        /// </summary>
        static class objGst_ISD_ISD
        {
            /// <summary>
            /// Month comes before year here, the reverse of the other receivers in this file.
            /// </summary>
            public static DataSet GetInterStateDistribution(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, int Monthid, int Fyear, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.InwsupfromISD_DALC_GetDataPartylist(Assesseeid, PremiseId, Monthid, Fyear, ref webexception);
            }
            /// <summary>
            /// Quarterly variant: the month is a string, and the carrier goes through the
            /// WebtelException conversion.
            /// </summary>
            public static DataSet GetInterStateDistributionQuarterly(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, string Monthid, int Fyear, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.InwsupfromISD_DALC_GetDataPartylist_Quarterly(Assesseeid, PremiseId, Monthid, Fyear, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
        static class objGst_ReturnOthers
        {
            /// <summary>
            /// ProcName and Premisestatecode are forwarded to the server with the period and ids;
            /// this receiver does not check them.
            /// </summary>
            public static DataSet GSTR3BAmmendment(GetRemotClassObject remoteClient, int Fyear, int Month, string ProcName, double GSTAsseessId, double GSTPremiseId, string Premisestatecode, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GSTR3BAmmendment_remote(Fyear, Month, ProcName, GSTAsseessId, GSTPremiseId, Premisestatecode, ref webexception);
            }
            /// <summary>
            /// Quarterly form of the amendment query, with a string month and a converted
            /// WebtelException carrier.
            /// </summary>
            public static DataSet GSTR3BAmmendmentQuarterly(GetRemotClassObject remoteClient, int Fyear, string Month, string ProcName, double GSTAsseessId, double GSTPremiseId, string Premisestatecode, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.GSTR3BAmmendment_remote_Quarterly(Fyear, Month, ProcName, GSTAsseessId, GSTPremiseId, Premisestatecode, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
    }
}
