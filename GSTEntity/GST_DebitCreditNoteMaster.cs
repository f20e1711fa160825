/*
 * Carries the header fields of one debit or credit note as auto-properties with no logic, mixing
 * long keys, int dates and string codes. Its members match GST_DebitCreditNoteMaster_dup except
 * that it lacks UpdateFlag and adds spreason and typeOfInvoice, so copying between the two by
 * matching names leaves those three members unset.
 */
using System;

namespace GSTEntity
{
    /// <summary>A row of the table of this name; its columns are the members the business and data layers read and set.</summary>
    [Serializable]
    public class GST_DebitCreditNoteMaster : EntityBaseNew
    {
        public int ClientCode { get; set; }
        public long contactId { get; set; }
        public string cust_cst_tin { get; set; }
        public string cust_tin { get; set; }
        public string custgstin { get; set; }
        public int dataEntryFlag { get; set; }
        public string debitcreditno { get; set; }
        /// <summary>
        /// debitcreditnodate, invoicedate and refDocumentDate are int, not DateTime, so nothing
        /// here checks that they form a date, and an unset one reads 0.
        /// </summary>
        public int debitcreditnodate { get; set; }
        public string docseriescode { get; set; }
        public string documentseries { get; set; }
        public string ecomgstin { get; set; }
        public long endperiod { get; set; }
        public string enterbyempcode { get; set; }
        public string fk_dr_cr_sys_doc_type { get; set; }
        public long fkcompanydetails { get; set; }
        public long fkpartymaster { get; set; }
        public int fyear { get; set; }
        public int invoicedate { get; set; }
        public string itemcategory { get; set; }
        /// <summary>
        /// monthid is a byte, so it holds only 0 to 255. statecode is a string here, while
        /// GST_DebitCreditNoteDetails_dup keeps StateCode as a long, so moving a value between them
        /// needs a conversion.
        /// </summary>
        public byte monthid { get; set; }
        public string notetype { get; set; }
        public string pendingflag { get; set; }
        public string placeofsupply { get; set; }
        public long promotorContactId { get; set; }
        public string provisionalassessmentorder { get; set; }
        public int refDocumentDate { get; set; }
        public string refdocno { get; set; }
        public string remarks { get; set; }
        public string reversecharge { get; set; }
        public string spreason { get; set; }
        public string statecode { get; set; }
        public string typeOfInvoice { get; set; }
    }
}
