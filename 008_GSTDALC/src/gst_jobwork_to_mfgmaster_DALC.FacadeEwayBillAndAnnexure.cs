/*
 * Lets callers holding a BrasatiaException reach the job-work-to-manufacture read and invoice
 * delete, whose own forms take a WebtelException by reference. Each method widens the carrier into
 * a base-type local, calls the class's own method, then copies the carrier back.
 */
using System.Collections.Generic;
using System.Collections;
using System.Data;
using System;
using WebtelException;

namespace GSTDALC
{
    /// <summary>The calls GetRemotClassObject.EwayBillAndAnnexure.cs makes with the connection (ataobase.GetConnection, the application object this DALC was built with) first, joined to this class's own methods.</summary>
    public partial class gst_jobwork_to_mfgmaster_DALC
    {
        public DataSet GetDatagst_jobwork_to_mfgmaster(GSTApplicatationClass connection, Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, Int32 MonthId, Int32 Newold, Int32 ITC04FillingPrd, ref BrasatiaException.BrasatiaException webexception)
        {
            // A ref argument must match its parameter type exactly, so the carrier goes through a
            // WebtelException local. A null carrier becomes a new one here.
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetDatagst_jobwork_to_mfgmaster(AssesseeId, PremiseId, Fyear, MonthId, Newold, ITC04FillingPrd, ref e);
            // When webexception came in null, the new carrier is handed back; a carrier replaced
            // by a plain WebtelException leaves the caller's own.
            webexception = e as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }

        public bool DeleteJobWorkToMfg(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, int MonthId, ArrayList LstInvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            bool result = DeleteInvoice(AssesseeId, PremiseId, Fyear, MonthId, LstInvoiceId, ref e);
            webexception = e as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }
    }
}
