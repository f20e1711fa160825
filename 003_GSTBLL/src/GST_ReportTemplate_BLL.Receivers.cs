/*
 * Forwards report template saves and report reads from the business class to the server object's
 * GST_ReportTemplate_DALC_* members. Two insert overloads accept either a list of EntityPChild
 * rows or a serialized byte[]. The readers return the server's DataSet: one selects by query type
 * and report type, the other runs a named procedure for a given year and month. Each call fills a
 * WebtelException, which is converted with ExceptionCarrier.AsBrasatia, so callers only ever hold
 * a BrasatiaException.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_ReportTemplate_BLL, joined to the server object's GST_ReportTemplate_DALC_* members.</summary>
    public partial class GST_ReportTemplate_BLL
    {
        static class GST_ReportTemplate_DALC
        {
            public static bool GST_ReportTemplateInsert(GetRemotClassObject remoteClient, List<EntityPChild> rows, out BrasatiaException.BrasatiaException webexception)
            {
                // The carrier is a local WebtelException because the server member takes that type
                // by ref. The out value is produced from it only after the call returns, so if the
                // call throws, webexception is never set here.
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                bool result = remoteClient.GST_ReportTemplate_DALC_InsertReport(rows, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public static bool GST_ReportTemplateInsert(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                // Overload for a byte buffer: it calls the server's ...Bytes member, and the
                // carrier is converted the same way.
                bool result = remoteClient.GST_ReportTemplate_DALC_InsertReportBytes(bData, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public static DataSet GetReportTemplateData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int QueryType, int ReportType, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                // QueryType and ReportType are forwarded as plain ints. Which values are valid is
                // decided by the server, not checked here.
                DataSet result = remoteClient.GST_ReportTemplate_DALC_GetReportData(AssesseeId, PremiseId, QueryType, ReportType, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
        /// <summary>
        /// Its one member still calls a GST_ReportTemplate_DALC_* server member. It adds year,
        /// month and a procedure name to the query and report type.
        /// </summary>
        static class Common_DALC
        {
            public static DataSet FillDataSetUsingProcedure(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, string ProcName, int QueryType, int ReportType, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                // ProcName is passed through unchanged, so the caller picks which server-side
                // procedure runs.
                DataSet result = remoteClient.GST_ReportTemplate_DALC_GetReportDataProc(AssesseeId, PremiseId, Fyear, MonthId, ProcName, QueryType, ReportType, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
    }
}
