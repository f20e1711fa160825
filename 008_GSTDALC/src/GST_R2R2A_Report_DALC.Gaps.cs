using System;

namespace GSTDALC
{
    /// <summary>
    /// What GST_R2R2A_Report_DALC calls on itself and on helpers no file of this part holds: its query
    /// texts, the data service (BaseDALC.ExecuteDataSet), the trace and error log (DalcLog) and the
    /// master data type it compares.
    /// </summary>
    public partial class GST_R2R2A_Report_DALC
    {
        /// <summary>The data service the queries run through: this DALC (BaseDALC.ExecuteDataSet).</summary>
        private BaseDALC getServiceData { get { return this; } }

        private readonly ExceptionLog webexceptionobj = new ExceptionLog();
        private readonly ExceptionLog exceptionObj = new ExceptionLog();

        /// <summary>Writes the trace and error lines into the error object's log.</summary>
        private sealed class ExceptionLog
        {
            public void getExceptionMsg(WebtelException.WebtelException error, string text) { DalcLog.Info(error, text); }
            public void PublishException(WebtelException.WebtelException error, string text) { DalcLog.Error(error, text); }
        }

        private static class Utility
        {
            public static string GetExceptionMessage(Exception ex) { return DalcLog.Format(ex); }
        }

        /// <summary>
        /// The party settings the queries are chosen by, and the master data type (Training or Testing)
        /// the challan queries are chosen by. ApplicationRegistration_DALC.ApplicationDatatype holds the
        /// database type, not a master data type, and no setting of this part holds one: it is unset, so
        /// neither challan query set is added.
        /// </summary>
        private static class ApplicationRegistration_DALC
        {
            public static GSTUtility.PartyMasterType GlobalPartyMasterType { get { return GSTDALC.ApplicationRegistration_DALC.GlobalPartyMasterType; } }
            public static GSTUtility.PartyMasterLavel GlobalPartyLevel { get { return GSTDALC.ApplicationRegistration_DALC.GlobalPartyLevel; } }
            public static GSTUtility.GSTMasterDataType? ApplicationDatatype { get { return null; } }
        }

        /// <summary>The encoded table is not part of this source; this loader exists only so that its callers compile.</summary>
        private static class GST_R2R2A_ReportQueries
        {
            public static string getLedgerData { get { throw NotPartOfSource("getLedgerData"); } }
            public static string getLedgerData_IMAG { get { throw NotPartOfSource("getLedgerData_IMAG"); } }
            public static string getLedgerData_IMAG_ASSESEE { get { throw NotPartOfSource("getLedgerData_IMAG_ASSESEE"); } }
            public static string getLedgerData_MSD { get { throw NotPartOfSource("getLedgerData_MSD"); } }
            public static string getLedgerData_MSD_IMAG { get { throw NotPartOfSource("getLedgerData_MSD_IMAG"); } }
            public static string getLedgerData_MSD_IMAG_SLNO { get { throw NotPartOfSource("getLedgerData_MSD_IMAG_SLNO"); } }
            public static string getLedgerData_Assegned_Challen_TRAIN { get { throw NotPartOfSource("getLedgerData_Assegned_Challen_TRAIN"); } }
            public static string getLedgerData_Self_Assessed_Challen_TRAIN { get { throw NotPartOfSource("getLedgerData_Self_Assessed_Challen_TRAIN"); } }
            public static string getLedgerData_Assegned_Challen_TEST { get { throw NotPartOfSource("getLedgerData_Assegned_Challen_TEST"); } }
            public static string getLedgerData_Self_Assessed_Challen_TEST { get { throw NotPartOfSource("getLedgerData_Self_Assessed_Challen_TEST"); } }
            public static string getLedgerData_update_Assegned_Challen { get { throw NotPartOfSource("getLedgerData_update_Assegned_Challen"); } }
            public static string getLedgerData_Add_Challen_EOD_HST { get { throw NotPartOfSource("getLedgerData_Add_Challen_EOD_HST"); } }
            public static string getLedgerData_Interest_HST { get { throw NotPartOfSource("getLedgerData_Interest_HST"); } }
            public static string getLedgerData_Payment_HST { get { throw NotPartOfSource("getLedgerData_Payment_HST"); } }

            private static NotSupportedException NotPartOfSource(string name)
            {
                return new NotSupportedException("The R2/R2A ledger query " + name + " is not part of this source.");
            }
        }
    }
}
