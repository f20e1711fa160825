/*
 * Gives Print_GSTReport_BLL one private calls object that forwards GSTR1, GSTR2, GSTR4, GSTR6 and
 * ANX report reads and status updates to GetRemotClassObject members. Most methods set their out
 * BrasatiaException to a new instance and pass it on by reference, which C# requires before an out
 * parameter can be passed. The two UpdatePartyInfoGSTR1 methods instead fill a new WebtelException
 * and convert it through ExceptionCarrier.AsBrasatia. They do this because their server members
 * take that type. The calls object holds no fields, so one instance serves every call.
 */
using System;
using System.Data;
using GSTDALC;

namespace GSTBLL
{
    /// <summary>The report receiver of Print_GSTReport_BLL, joined to the server object's Print_GSTReport_DALC_* members.</summary>
    public partial class Print_GSTReport_BLL
    {
        /// <summary>
        /// Created once with each Print_GSTReport_BLL and never replaced. Because
        /// PrintGSTReportCalls has no fields, sharing this instance carries nothing from one call
        /// to the next.
        /// </summary>
        readonly PrintGSTReportCalls _DALC_Print_GSTReport = new PrintGSTReportCalls();

        sealed class PrintGSTReportCalls
        {
            /// <summary>
            /// The monthly read sends a single Month, while the quarterly variant below adds a
            /// second month after it.
            /// </summary>
            public DataSet GetDataSet_ByUSPName(GetRemotClassObject remoteClient, int Fyear, int Month, string ProcName, string StateCode, long AssesseeId, long PremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                // The server fills this new instance. The caller's out variable is never read on
                // entry, so nothing it held earlier is used.
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.Print_GSTReport_DALC_GetDataPrint_GSTReport_GetDataSet_ByUSPName(Fyear, Month, ProcName, StateCode, AssesseeId, PremiseId, ref webexception);
            }
            /// <summary>
            /// Passes Month and then args_month1, for example 4 and 6 for a quarter, without
            /// checking their order.
            /// </summary>
            public DataSet GetDataSet_ByUSPNameQutertly(GetRemotClassObject remoteClient, int Fyear, int Month, int args_month1, string ProcName, string StateCode, long AssesseeId, long PremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.Print_GSTReport_DALC_GetDataPrint_GSTReport_GetDataSet_ByUSPNameQutertly(Fyear, Month, args_month1, ProcName, StateCode, AssesseeId, PremiseId, ref webexception);
            }
            /// <summary>
            /// Monthly GSTR1 JSON read; the ids go as double here.
            /// </summary>
            public DataSet GetData_GSTR1(GetRemotClassObject remoteClient, int Fyear, int Month, string ProcName, string StateCode, double GSTAsseessId, double GSTPremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.Print_GSTReport_DALC_GSTR1JsonGenerate(Fyear, Month, ProcName, StateCode, GSTAsseessId, GSTPremiseId, ref webexception);
            }
            /// <summary>
            /// Quarterly GSTR1 JSON read, bounded by Start_Month and End_Month.
            /// </summary>
            public DataSet GetData_GSTR1Qtrly(GetRemotClassObject remoteClient, int Fyear, int Start_Month, int End_Month, string ProcName, string StateCode, double GSTAsseessId, double GSTPremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.Print_GSTReport_DALC_GSTR1JsonGenerateQtrly(Fyear, Start_Month, End_Month, ProcName, StateCode, GSTAsseessId, GSTPremiseId, ref webexception);
            }
            /// <summary>
            /// Takes no assessee or premise ids, only year, month, procedure name and state code.
            /// </summary>
            public DataSet GetData_GSTR1FileJson(GetRemotClassObject remoteClient, int Fyear, int Month, string ProcName, string StateCode, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.Print_GSTReport_DALC_GSTR1FileJson(Fyear, Month, ProcName, StateCode, ref webexception);
            }
            /// <summary>
            /// UpdateIsField, UpdateGSTR2IsField and UpdateGSTR4IsField share one signature. They
            /// differ only in which server member receives the transaction id and the two int
            /// flags, which pass through as given.
            /// </summary>
            public bool UpdateIsField(GetRemotClassObject remoteClient, string TxnID, int IsFiled, int IsError, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.Print_GSTReport_DALC_UpdateIsFiled(TxnID, IsFiled, IsError, ref webexception);
            }
            public bool UpdateGSTR2IsField(GetRemotClassObject remoteClient, string TxnID, int IsFiled, int IsError, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.Print_GSTReport_DALC_UpdateGSTR2IsFiled(TxnID, IsFiled, IsError, ref webexception);
            }
            public bool UpdateGSTR4IsField(GetRemotClassObject remoteClient, string TxnID, int IsFiled, int IsError, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.Print_GSTReport_DALC_UpdateGSTR4IsFiled(TxnID, IsFiled, IsError, ref webexception);
            }
            /// <summary>
            /// One of the two methods whose server member fills a WebtelException. The caller
            /// receives the converted carrier, and only after a normal return.
            /// </summary>
            public bool UpdatePartyInfoGSTR1_ByUSPName(GetRemotClassObject remoteClient, int Fyear, int Month, string ProcName, double AssesseeId, double PremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                bool result = remoteClient.Print_GSTReport_DALC_UpdatePartyInfoGSTR1_ByUSPName(Fyear, Month, ProcName, AssesseeId, PremiseId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            /// <summary>
            /// Quarterly counterpart in which Month and Month1 bound the period, sent to the
            /// ...ByUSPNameqtr member.
            /// </summary>
            public bool UpdatePartyInfoGSTR1_ByUSPNameQtr(GetRemotClassObject remoteClient, int Fyear, int Month, int Month1, string ProcName, double AssesseeId, double PremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                bool result = remoteClient.Print_GSTReport_DALC_UpdatePartyInfoGSTR1_ByUSPNameqtr(Fyear, Month, Month1, ProcName, AssesseeId, PremiseId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            /// <summary>
            /// This overload takes one month, a state code and double ids, and calls
            /// Print_GSTReport_DALC_GSTR1ReconcileData. The overload below takes a month range and
            /// long ids with no state code, and calls Print_GSTReport_DALC_GetDataGSTR1Reconcile.
            /// The argument list picks between them at compile time.
            /// </summary>
            public DataSet GetData_GSTR1Reconcile(GetRemotClassObject remoteClient, int Fyear, int Month, string ProcName, string StateCode, double GSTAsseessId, double GSTPremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.Print_GSTReport_DALC_GSTR1ReconcileData(Fyear, Month, ProcName, StateCode, GSTAsseessId, GSTPremiseId, ref webexception);
            }
            public DataSet GetData_GSTR1Reconcile(GetRemotClassObject remoteClient, int Fyear, int StartMonth, int EndMonth, string ProcName, long GSTAsseessId, long GSTPremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.Print_GSTReport_DALC_GetDataGSTR1Reconcile(Fyear, StartMonth, EndMonth, ProcName, GSTAsseessId, GSTPremiseId, ref webexception);
            }
            /// <summary>
            /// Writes GSTR1 data for a month range under TxnId and returns the server's boolean.
            /// </summary>
            public bool UpdateDataGSTR1Json(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int StartMonth, int EndMonth, string TxnId, string ProcName, string PremiseState, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.Print_GSTReport_DALC_UpdateGSTR1Data(AssesseeId, PremiseId, Fyear, StartMonth, EndMonth, TxnId, ProcName, PremiseState, ref webexception);
            }
            /// <summary>
            /// Month-range form of the GSTR1 JSON read, sent to
            /// Print_GSTReport_DALC_GSTR1JsonGenerateNew.
            /// </summary>
            public DataSet GetData_GSTR1New(GetRemotClassObject remoteClient, int Fyear, int StartMonth, int EndMonth, string ProcName, string StateCode, double GSTAsseessId, double GSTPremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.Print_GSTReport_DALC_GSTR1JsonGenerateNew(Fyear, StartMonth, EndMonth, ProcName, StateCode, GSTAsseessId, GSTPremiseId, ref webexception);
            }
            /// <summary>
            /// The GSTR6 update and read take only a start month, with no end month.
            /// </summary>
            public bool UpdateDataGSTR6Json(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int StartMonth, string TxnId, string ProcName, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.Print_GSTReport_DALC_UpdateGSTR6Data(AssesseeId, PremiseId, Fyear, StartMonth, TxnId, ProcName, ref webexception);
            }
            public DataSet GetData_GSTR6New(GetRemotClassObject remoteClient, int Fyear, int StartMonth, string ProcName, long GSTAsseessId, long GSTPremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.Print_GSTReport_DALC_GSTR6JsonGenerateNew(Fyear, StartMonth, ProcName, GSTAsseessId, GSTPremiseId, ref webexception);
            }
            /// <summary>
            /// Reconcile update for a month range and the premise state; the boolean result comes
            /// from the server.
            /// </summary>
            public bool UpdateDataGSTR1Reconcile(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int StartMonth, int EndMonth, string ProcName, string PremiseState, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.Print_GSTReport_DALC_UpdateGSTR1Reconcile(AssesseeId, PremiseId, Fyear, StartMonth, EndMonth, ProcName, PremiseState, ref webexception);
            }
            /// <summary>
            /// Sends an invoice id and an int Action code as given to Get_RemoteUpdateToUnregister
            /// and returns its DataSet.
            /// </summary>
            public DataSet GetUpdateToUnregister(GetRemotClassObject remoteClient, int invoiceid, int Action, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.Get_RemoteUpdateToUnregister(invoiceid, Action, ref webexception);
            }
            /// <summary>
            /// ANX1 JSON read for a month range; the summary read below needs only the premise id.
            /// </summary>
            public DataSet Print_GSTReport_DALC_GetANX1JsonData(GetRemotClassObject remoteClient, int Fyear, int StartMonth, int EndMonth, string ProcName, string StateCode, long GSTAsseessId, long GSTPremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.Print_GSTReport_DALC_ANX1_GetJsonData(Fyear, StartMonth, EndMonth, ProcName, StateCode, GSTAsseessId, GSTPremiseId, ref webexception);
            }
            public DataSet ANX1_GetSummaryData(GetRemotClassObject remoteClient, int Fyear, int StartMonth, int EndMonth, long GSTPremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.Print_GSTReport_DALC_ANX1_GetSummaryData(Fyear, StartMonth, EndMonth, GSTPremiseId, ref webexception);
            }
            /// <summary>
            /// The ANX2 read sends neither a state code nor an assessee id, only the period,
            /// procedure name and premise id.
            /// </summary>
            public DataSet Print_GSTReport_DALC_GetANX2JsonData(GetRemotClassObject remoteClient, int Fyear, int StartMonth, int EndMonth, string ProcName, long GSTPremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.Print_GSTReport_DALC_ANX2_GetJsonData(Fyear, StartMonth, EndMonth, ProcName, GSTPremiseId, ref webexception);
            }
        }
    }
}
