using System;
using System.Collections.Generic;

namespace GSTEntity
{
    // GENERATED-ENTITY: columns are the members the parts read and set.
    [Serializable]
    public class gst_vendorGSTINMaster : EntityBaseNew
    {
        public long CompanyID { get; set; }
        public string ExportIdentificationNo { get; set; }
        public string GSTIN { get; set; }
        public string GSTINRegisteredTypeID { get; set; }
        public string GSTINTypeID { get; set; }
        public string PAN { get; set; }
        public long VendorId { get; set; }
        public long VendorMasterID { get; set; }
        public long YearID { get; set; }
        public List<gst_VendorUnitMaster> listgst_VendorUnitMaster { get; set; }
    }
}
