using System;
using System.Collections.Generic;

namespace GSTEntity
{
    /// <summary>A row of the table of this name; its columns are the members the business and data layers read and set.</summary>
    [Serializable]
    public class gst_VendorMaster : EntityBaseNew
    {
        public long CompanyID { get; set; }
        public string EmailID { get; set; }
        public string LedgerName { get; set; }
        public List<gst_vendorGSTINMaster> Listgst_vendorGSTINMaster { get; set; }
        public string PartyName { get; set; }
        public string VendorCode { get; set; }
        public int VendorTaxType { get; set; }
        public int VendorType { get; set; }
        public long YearID { get; set; }
    }
}
