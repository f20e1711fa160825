/*
 * Gives three business classes their server receivers as nested types, and each receiver method
 * forwards its arguments to one member of the GetRemotClassObject it is given. The return-register
 * receivers hand the server a fresh BrasatiaException by ref and pass it back through an out
 * parameter. The e-invoice receivers hand it a WebtelException and convert the result with
 * ExceptionCarrier.AsBrasatia. The Sage class adds a trace writer and an XML reader, and the
 * e-invoice class reads its database location from application settings.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Xml.Serialization;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The server receivers of Gst_Returns_BLL (the return register), joined to the server object's GST_Returns_DALC_* members.</summary>
    public partial class Gst_Returns_BLL
    {
        /// <summary>
        /// Every method here follows one pattern: create the carrier, pass it by ref to the
        /// matching GST_Returns_DALC_* member with the other arguments unchanged, and return that
        /// member's result. Nothing is checked or caught, so a failed remote call throws to the
        /// caller.
        /// </summary>
        static class ReturnRegisterData
        {
            /// <summary>The return-register insert of the server object.</summary>
            public static bool InsertReturnRegister(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                // An out parameter must be assigned before it can be passed by ref. The server
                // member may fill the carrier or replace it, and the caller receives whatever it
                // holds after the call.
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_Returns_DALC_InsertReturnRegister(bData, ref webexception);
            }
            /// <summary>
            /// The return type and action go through unchanged alongside the assessee, premise and
            /// period, and the server member decides the answer.
            /// </summary>
            public static bool CheckIfReturnFiled(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, GSTUtility.ReturnType objReturnType, GSTUtility.ReturnAction objReturnAction, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_Returns_DALC_CheckIfReturnFiled(AssesseeId, PremiseId, Fyear, MonthId, objReturnType, objReturnAction, ref webexception);
            }
            public static DataSet GetReturnDetails(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, GSTUtility.ReturnType objReturnType, GSTUtility.ReturnAction objReturnAction, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_Returns_DALC_GetReturnDetails(AssesseeId, PremiseId, Fyear, MonthId, objReturnType, objReturnAction, ref webexception);
            }
            public static DataSet GetGSTR1Summary(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_Returns_DALC_GetGSTR1Summary(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
            /// <summary>
            /// The quarter arrives as two month numbers, Str_MonthId and End_MonthId, and both are
            /// forwarded as given. This receiver neither orders nor validates them.
            /// </summary>
            public static DataSet GetGSTR1SummaryQtrly(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int Str_MonthId, int End_MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_Returns_DALC_GetGSTR1SummaryQtrly(AssesseeId, PremiseId, Fyear, Str_MonthId, End_MonthId, ref webexception);
            }
            public static DataSet GetGSTR2Summary(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_Returns_DALC_GetGSTR2Summary(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
            public static DataSet GetGSTR3Summary(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_Returns_DALC_GetGSTR3Summary(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
            public static DataSet GetGSTR4Summary(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_Returns_DALC_GetGSTR4Summary(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
            public static bool CheckInvalidData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, GSTUtility.ReturnType obj_ReturnType, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_Returns_DALC_CheckInvalidData(AssesseeId, PremiseId, Fyear, MonthId, obj_ReturnType, ref webexception);
            }
            /// <summary>
            /// Unlike CheckInvalidData, the month arrives as a string and ds is passed by ref.
            /// After the call, the caller's variable holds whatever DataSet the server member left
            /// in it, which may be a different object.
            /// </summary>
            public static bool CheckInvalidDataNew(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, string MonthId, GSTUtility.ReturnType obj_ReturnType, out BrasatiaException.BrasatiaException webexception, ref DataSet ds)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_Returns_DALC_CheckInvalidDataNew(AssesseeId, PremiseId, Fyear, MonthId, obj_ReturnType, ref webexception, ref ds);
            }
        }
    }

    /// <summary>The server receivers of GST_SAGE_Bll (import from the Sage package).</summary>
    public partial class GST_SAGE_Bll
    {
        /// <summary>
        /// Each line goes through Diagnostics.Write, so it is stamped with the local time and
        /// reaches only the listeners that System.Diagnostics.Trace has.
        /// </summary>
        void LogTrace(string message) { Diagnostics.Write(message); }

        static class GST_SAGE_Data
        {
            /// <summary>The Sage export as DataSet XML.</summary>
            public static byte[] ExportFromTally(GetRemotClassObject remoteClient, string company, string PeriodFrom, string PeriodTo, long AssesseeId, string ELDABEX)
            {
                // The bytes are returned as the server produced them, and decoding them is left to
                // the caller, for example through the XML reader below.
                return remoteClient.GST_SAGE_DALC_ExportFromTally(company, PeriodFrom, PeriodTo, AssesseeId, ELDABEX);
            }
            public static List<GST_TallyCompList> GetCompanyList(GetRemotClassObject remoteClient) { return remoteClient.GetCompanyList(); }
        }

        /// <summary>Reads the XML the export answers with back into the object it was written from.</summary>
        static class Common
        {
            public static class XMLDataDeserializer
            {
                public static class XmlDataDeserializer
                {
                    /// <summary>
                    /// A new XmlSerializer is built for the given type on each call and reads from
                    /// the stream's current position. If the XML does not match that type,
                    /// Deserialize throws InvalidOperationException, and the caller must cast the
                    /// result back.
                    /// </summary>
                    public static object Deserialize(Type type, Stream stream) { return new XmlSerializer(type).Deserialize(stream); }
                }
            }
        }
    }

    /// <summary>The server receivers of GST_SaleRegisterMasterEinv_BLL, joined to the server object's SaleRegisterMasterEinv_DALC_* members.</summary>
    public partial class GST_SaleRegisterMasterEinv_BLL
    {
        /// <summary>Where the client's database lives: the OnlineDatabase setting of the program's configuration.</summary>
        static class utilconfig
        {
            /// <summary>
            /// The value is read from the settings on every access and is not cached. When the key
            /// is absent from appSettings the value is null, so callers must handle a missing
            /// setting.
            /// </summary>
            public static string OnlineDatabase { get { return System.Configuration.ConfigurationManager.AppSettings["OnlineDatabase"]; } }
        }

        /// <summary>Writes a failure to the trace log.</summary>
        class utilString
        {
            /// <summary>
            /// ex.ToString carries the exception type, message and stack trace into the log.
            /// Passing null throws here instead of logging.
            /// </summary>
            public void LogTrace(Exception ex) { Diagnostics.Write(ex.ToString()); }
        }

        /// <summary>
        /// These receivers pass a WebtelException to the server and return a BrasatiaException,
        /// converting after each call. The server member's boolean or DataSet result is returned
        /// untouched.
        /// </summary>
        static class SaleRegisterEinv_Data
        {
            public static bool Gst_SaveSalesRegisterEinv(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                bool result = remoteClient.SaleRegisterMasterEinv_DALC_InsertSaleEinv(bData, ref e);
                // AsBrasatia gives null when the server left null, and the same object when the
                // server put a BrasatiaException there. In any other case it gives a copy, so a
                // fresh WebtelException left untouched comes back as a new BrasatiaException.
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public static DataSet GetInvoiceList(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.SaleRegisterMasterEinv_DALC_GetInvoiceList(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public static DataSet GetSaleRegisterMaster(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.SaleRegisterMasterEinv_DALC_GetSaleMaster(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
    }
}
