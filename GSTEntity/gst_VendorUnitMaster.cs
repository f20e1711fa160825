using System;

namespace GSTEntity
{
    /// <summary>A row of the table of this name; its columns are the members the business and data layers read and set.</summary>
    [Serializable]
    public class gst_VendorUnitMaster : EntityBaseNew
    {
        public string Add1 { get; set; }
        public string Address { get; set; }
        public string CityName { get; set; }
        public long CompanyID { get; set; }
        public string GSTStateCode { get; set; }
        public string OrganisationName { get; set; }
        public long UnitID { get; set; }
        public string UnitName { get; set; }
        public long VendorGSTINId { get; set; }
        public long VendorGSTINMasterID { get; set; }
        public long VendorID { get; set; }
        public long VendorId { get; set; }
        public long YearID { get; set; }
    }
}
