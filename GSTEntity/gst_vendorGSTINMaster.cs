using System;
using System.Collections.Generic;

namespace GSTEntity
{
    /// <summary>A row of the table of this name; its columns are the members the business and data layers read and set.</summary>
    [Serializable]
    public class gst_vendorGSTINMaster : EntityBaseNew
    {
        public long CompanyID { get; set; }
        public string ExportIdentificationNo { get; set; }
        public string GSTIN { get; set; }
        public int GSTINRegisteredTypeID { get; set; }
        public int GSTINTypeID { get; set; }
        public string PAN { get; set; }
        public long VendorId { get; set; }
        public long VendorMasterID { get; set; }
        public long YearID { get; set; }
        public List<gst_VendorUnitMaster> listgst_VendorUnitMaster { get; set; }
    }
}
