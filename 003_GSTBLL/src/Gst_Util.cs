/*
 * Builds the rows sent to the server. A blank entity comes from one of the Get or EntiyBagClass
 * factories, and SetEntityChild makes it the parent of an EntityPChild row. Add then queues the
 * row, and EntiyXml turns the whole list into the byte[] the insert members take, through
 * bll_Util.ObjectToByteArray.
 */
using System;
using System.Windows.Forms;

namespace GSTBLL
{
    /// <summary>Fills the row under construction and turns the queued rows into the byte[] the server's insert members take.</summary>
    public static class Gst_Util
    {
        public static void SetEntityChild(GSTEntity.EntityPChild row, object entity) { row.AddParent(entity); }
        public static void Add<T>(System.Collections.Generic.List<T> rows, T row) { rows.Add(row); }
        public static byte[] EntiyXml<T>(System.Collections.Generic.List<T> rows) { return bll_Util.ObjectToByteArray(rows); }
        public static GSTEntity.GST_ISDManualDistribution GetGST_ISDManualDistribution() { return new GSTEntity.GST_ISDManualDistribution(); }
        public static GSTEntity.gst_isdcredit GetGST_ISDCredit() { return new GSTEntity.gst_isdcredit(); }
        public static GSTEntity.GSTR_ITC_ReversalReclaimR2 GetGSTR_ITC_ReversalReclaimR2() { return new GSTEntity.GSTR_ITC_ReversalReclaimR2(); }
        public static GSTEntity.GST_ITCReverseCompute GetGST_ITCReverseCompute() { return new GSTEntity.GST_ITCReverseCompute(); }
        /// <summary>
        /// Returns a blank GST_InwsupfromISD entity.
        /// </summary>
        public static GSTEntity.GST_InwsupfromISD EntiyBagClass() { return new GSTEntity.GST_InwsupfromISD(); }
    }
}
