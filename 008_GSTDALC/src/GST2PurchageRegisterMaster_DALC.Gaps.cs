using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST2PurchageRegisterMaster_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST2PurchageRegisterMaster_DALC
    {
        private DataSet Packet<T>(IDictionary queries, ref T error) where T : WebtelException.WebtelException, new()
        {
            return DalcQueryRunner.Select(this, queries, ref error);
        }

        private bool DeleteData<T>(string statement, ref T error) where T : WebtelException.WebtelException, new()
        {
            return DalcQueryRunner.Execute(this, statement, ref error);
        }

        /// <summary>The invoice/voucher actions: save (the default), edit, delete.</summary>
        private const int Invoice_Voucher_Action_Save = 0;
        private const int Invoice_Voucher_Action_Edit = 1;
        private const int Invoice_Voucher_Action_Delete = 2;

        private static class GSTPacketService
        {
            public const string packet_TAG_SQL = "packet_TAG_SQL";
            public const string packet_TAG_SQLDESCRIPTION = "packet_TAG_SQLDESCRIPTION";
        }

        private static class ApplicationVer
        {
            public const GSTUtility.DatabaseType Advance = GSTUtility.DatabaseType.MsSql;
            public const GSTUtility.DatabaseType Basic = GSTUtility.DatabaseType.MySql;
        }

        private static class PartyMasterLevel
        {
            public const GSTUtility.PartyMasterLavel ASSESSEE_LEVEL = GSTUtility.PartyMasterLavel.Company;
            public const GSTUtility.PartyMasterLavel SUPPLIER_LEVEL = GSTUtility.PartyMasterLavel.CompanyUnit;
        }

        /// <summary>The HSN-mapping condition text is not part of this source.</summary>
        private static string HSNLevelMappingwithInvoice
        {
            get { throw new NotSupportedException("The HSN mapping condition is not part of this source."); }
        }

        /// <summary>Closes this DALC's connection after a request (on success and on failure).</summary>
        private void ProcessExit()
        {
            if (mysqlcon != null)
                mysqlcon.CloseConnection();
        }

        private void ProcessExitinCatch()
        {
            ProcessExit();
        }

        private static class ErrorLogger
        {
            public static void ExceptionHandler(WebtelException.WebtelException error, string text) { DalcLog.Error(error, text); }
        }

        private static class ExceptionUtility
        {
            public static string ExceptionMessage(Exception ex) { return DalcLog.Format(ex); }
        }
    }
}
