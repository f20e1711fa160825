/*
 * Queues report template rows and writes them through the data layer, and reads template
 * definitions and generated report data back. AddGST_ReportTemplate attaches a row to the pending
 * child, and AddGST_ReportTemplateRecord queues that child. InsertReportTemplate picks one of
 * three write paths from the configured insert mode: pages of at most 500 rows, the whole list as
 * objects, or the whole list serialized to bytes. The queue is cleared only after a write reports
 * success. Every data call shares the retry loop driven by the dr field.
 */
using System;
using System.Data;
using System.Windows.Forms;
using BrasatiaException;
using GST_Extention.Method;
using System.Collections.Generic;
using GSTEntity;
using GSTDALC;
using GSTUtility;

namespace GSTBLL
{
    public partial class GST_ReportTemplate_BLL : bll_UtilFunction
    {
        DialogResult dr;
        List<EntityPChild> lstEntityChildAnx;
        EntityPChild EntityChildAnx;
        public GST_ReportTemplate DataGST_ReportTemplate;
        public GST_ReportTemplate_BLL()
        {
            lstEntityChildAnx = new List<EntityPChild>();
            EntityChildAnx = new EntityPChild();
            DataGST_ReportTemplate = new GST_ReportTemplate();
        }

        /// <summary>
        /// Attaches the filled template row to the pending child and starts a new row. Call it
        /// before AddGST_ReportTemplateRecord so the row lands in the child that gets queued.
        /// </summary>
        public void AddGST_ReportTemplate()
        {
            GSTCommonMethod.GetEntityPChild(EntityChildAnx, DataGST_ReportTemplate);
            DataGST_ReportTemplate = new GST_ReportTemplate();
        }

        /// <summary>
        /// Queues the pending child and starts a new one; nothing is sent until
        /// InsertReportTemplate runs.
        /// </summary>
        public void AddGST_ReportTemplateRecord()
        {
            GSTCommonMethod.AddToList(lstEntityChildAnx, EntityChildAnx);
            EntityChildAnx = new EntityPChild();
        }

        #region INSERT
        public bool InsertReportTemplate(out BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            webexception = new BrasatiaException.BrasatiaException();
            // Start is declared outside the do-while, so its value survives a socket-error retry
            // and paging resumes after the pages already written.
            int Start = 0;
            do
            {
                try
                {
                    // The write path is chosen by comparing GetEncString of DataInsertMode with
                    // GetDecString of SingleRecordInsert, and then of RegionInsert. When neither
                    // matches, the serialized byte path is used.
                    if (GSTCommonMethod.StringCompare(GSTCommonFunctions.GetEncString(CstConstants.DataInsertMode), GSTCommonFunctions.GetDecString(CstConstants.SingleRecordInsert)) == true)
                    {
                        bool flag = Dm_UpdateClientDatabase(remoteClient, ClientDBName);
                        int TotalCount = 0; int PageSize = 500;
                        // The first page index comes from Start. With Start 0 it is (0 + 499) /
                        // 500 = 0; after a retry with Start 500 it is 999 / 500 = 1, so the page
                        // at offset 500 is sent next. Example with 1200 rows: pages of 500, 500
                        // and 200 are sent, then the remainder 1200 - 1500 is not positive and the
                        // loop ends.
                        for (int i = (Start + PageSize - 1) / PageSize; ; i++)
                        {
                            if (lstEntityChildAnx.Count - (i * PageSize) > PageSize)
                            {
                                TotalCount = PageSize;
                            }
                            else if (lstEntityChildAnx.Count - (i * PageSize) <= 0)
                            {
                                break;
                            }
                            else
                            {
                                TotalCount = lstEntityChildAnx.Count - (i * PageSize);
                            }
                            // Paging stops at the first page that fails, so its outcome and error
                            // are returned.
                            result = GST_ReportTemplate_DALC.GST_ReportTemplateInsert(remoteClient, lstEntityChildAnx.GetRange(Start, TotalCount), out webexception);
                            if (!result)
                            {
                                break;
                            }
                            // Start advances only after a page succeeds, so it marks the first row
                            // not yet written.
                            Start += TotalCount;
                        }
                        GSTCommonMethod.CommitTransaction(remoteClient);
                    }
                    else if (GSTCommonMethod.StringCompare(GSTCommonFunctions.GetEncString(CstConstants.DataInsertMode), GSTCommonFunctions.GetDecString(CstConstants.RegionInsert)) == true)
                    {
                        bool flag = Dm_UpdateClientDatabase(remoteClient, ClientDBName);
                        result = GST_ReportTemplate_DALC.GST_ReportTemplateInsert(remoteClient, lstEntityChildAnx, out webexception);
                    }
                    else
                    {
                        byte[] bytedata = GSTCommonMethod.ObjectToByteArray(lstEntityChildAnx);
                        bool flag = Dm_UpdateClientDatabase(remoteClient, ClientDBName);
                        result = GST_ReportTemplate_DALC.GST_ReportTemplateInsert(remoteClient, bytedata, out webexception);
                    }
                    // Clearing only on success leaves a failed batch queued for the next attempt.
                    if (result)
                    {
                        lstEntityChildAnx.Clear();
                    }
                    GSTCommonMethod.CommitTransaction(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException se)
                {
                    // Retry repeats the whole try block. In paged mode the write resumes from
                    // Start; in the other two modes the full list is sent again.
                    dr = GSTCommonMethod.ConnectionRetryDialogbox(this);
                    if (dr == DialogResult.Retry)
                    {
                        dr = DialogResult.Yes;
                    }
                    else
                    {
                        GSTCommonMethod.ApplicationExit(this);
                    }
                }
                catch (Exception ex)
                {
                    // Other exceptions are reported and dr is set to None, which ends the loop and
                    // returns the last result.
                    DialogResult resb = ExceptionHandlerMethod(this, ex, Exceptionstr);
                    dr = DialogResult.None;
                }
            }
            while (dr == DialogResult.Yes);
            return result;
        }

        #region GET
        /// <summary>
        /// Returns template data for the given query type and report type, or an empty DataSet if
        /// an error ends the loop first. The socket exception is passed to RequestDialogCall before
        /// the retry dialog is shown.
        /// </summary>
        public DataSet GetReportTemplateData(long AssesseeId, long PremiseId, int QueryType, int ReportType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool flag = Dm_UpdateClientDatabase(remoteClient, ClientDBName);
                    ds = GST_ReportTemplate_DALC.GetReportTemplateData(remoteClient, AssesseeId, PremiseId, QueryType, ReportType, out webexception);
                    GSTCommonMethod.CommitTransaction(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException se)
                {
                    RequestDialogCall(se);
                    dr = GSTCommonMethod.ConnectionRetryDialogbox(this);
                    if (dr == DialogResult.Retry)
                    {
                        dr = DialogResult.Yes;
                    }
                    else
                    {
                        GSTCommonMethod.ApplicationExit(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult resb = ExceptionHandlerMethod(this, ex, Exceptionstr);
                    dr = DialogResult.None;
                }
            }
            while (dr == DialogResult.Yes);
            return ds;
        }

        /// <summary>
        /// Fills a data set by running the procedure named by
        /// CstConstants.GstReportTemplateGenerator with the period, query type and report type. It
        /// uses the same retry loop as GetReportTemplateData.
        /// </summary>
        public DataSet GetReportDataProc(long AssesseeId, long PremiseId, int Fyear, int MonthId, int QueryType, int ReportType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool flag = Dm_UpdateClientDatabase(remoteClient, ClientDBName);
                    ds = Common_DALC.FillDataSetUsingProcedure(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, CstConstants.GstReportTemplateGenerator, QueryType, ReportType, out webexception);
                    GSTCommonMethod.CommitTransaction(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException se)
                {
                    RequestDialogCall(se);
                    dr = GSTCommonMethod.ConnectionRetryDialogbox(this);
                    if (dr == DialogResult.Retry)
                    {
                        dr = DialogResult.Yes;
                    }
                    else
                    {
                        GSTCommonMethod.ApplicationExit(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult resb = ExceptionHandlerMethod(this, ex, Exceptionstr);
                    dr = DialogResult.None;
                }
            }
            while (dr == DialogResult.Yes);
            return ds;
        }
        #endregion
        #endregion
    }
}
