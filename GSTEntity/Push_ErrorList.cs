using System;
using System.Collections.Generic;

namespace GSTEntity
{
    /// <summary>A row of the table of this name; its columns are the members the business and data layers read and set.</summary>
    [Serializable]
    public class Push_ErrorList : EntityBaseNew
    {
        public string BillNo { get; set; }
        public string DocumentType { get; set; }
        public string ErrorDescription { get; set; }
        public string ErrorMessage { get; set; }
        public string ErrorMsg { get; set; }
        public long InvNo { get; set; }
        public string InvoiceNo { get; set; }
        public string InvoiceType { get; set; }
        public string PartyName { get; set; }
        public string Party_Name { get; set; }
        public string SeqName { get; set; }
        public string Seqno { get; set; }
        public string VendorCode { get; set; }
        public string VoucherNo { get; set; }
        public string custom_Mesg { get; set; }
        public string errortype { get; set; }
        public string id { get; set; }
        public string DocNumber { get; set; }
        public string Party_GSTIN { get; set; }

        private readonly List<KeyValuePair<string, string>> errorList = new List<KeyValuePair<string, string>>();

        /// <summary>Adds an error under its tag (e.g. the error-message tag of the import's XML).</summary>
        public void AddErrorList(string tag, string message)
        {
            errorList.Add(new KeyValuePair<string, string>(tag, message));
        }
    }
}
