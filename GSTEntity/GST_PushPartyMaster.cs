/*
 * Holds one party master row as plain auto-properties with no logic. GST_RegTypeId and
 * GST_TaxableTypeId are int and UnitID is long, and all three read 0 until set. Every other member
 * is a string that stays null until set, including flags such as IsRCM and sez. Several values
 * appear under names that differ only in case or wording, and each of these is a separate
 * property.
 */
using System;

namespace GSTEntity
{
    /// <summary>A row of the table of this name; its columns are the members the business and data layers read and set.</summary>
    [Serializable]
    public class GST_PushPartyMaster : EntityPChild
    {
        public string ADDRESS { get; set; }
        /// <summary>
        /// ADDRESS and Address differ only in letter case, which C# treats as two properties. The
        /// same holds for PANNO/PANNo, STATECODE/StateCode and UNITNAME/UnitName, so writing one
        /// leaves its twin null.
        /// </summary>
        public string Address { get; set; }
        public string Address1 { get; set; }
        public string CITY { get; set; }
        public string CONTACTPERSON { get; set; }
        public string CREDITDAYS { get; set; }
        public string CityName { get; set; }
        public string EMAIL { get; set; }
        public string EmailID { get; set; }
        public string GSTIN { get; set; }
        /// <summary>
        /// Both type ids are int, so an unset row reads 0 and cannot be told apart from a row
        /// explicitly given 0.
        /// </summary>
        public int GST_RegTypeId { get; set; }
        public int GST_TaxableTypeId { get; set; }
        public string IECNo { get; set; }
        /// <summary>
        /// IsRCM is a string, not a bool, as are sez, gstr_1 and gstr_3b, so code testing them
        /// compares text and must handle null.
        /// </summary>
        public string IsRCM { get; set; }
        public string LedgerName { get; set; }
        public string OrgGSTIN { get; set; }
        public string OrganisationName { get; set; }
        public string PANNO { get; set; }
        public string PANNo { get; set; }
        public string PARTYNAME { get; set; }
        public string PARTYTYPE { get; set; }
        public string PHONENO { get; set; }
        public string PINCODE { get; set; }
        public string REGISTRATIONTYPE { get; set; }
        public string STATECODE { get; set; }
        public string ServiceTaxRegNumber { get; set; }
        public string StateCode { get; set; }
        public string UNITADDRESS { get; set; }
        public string UNITNAME { get; set; }
        public long UnitID { get; set; }
        public string UnitName { get; set; }
        public string VendorCode { get; set; }
        public string add1 { get; set; }
        public string add2 { get; set; }
        public string add3 { get; set; }
        public string add4 { get; set; }
        public string eldabex { get; set; }
        public string gstr_1 { get; set; }
        public string gstr_3b { get; set; }
        public string newgstnregistration { get; set; }
        public string newpartycode { get; set; }
        public string newstate { get; set; }
        public string parte_1 { get; set; }
        public string parte_2 { get; set; }
        public string partycode { get; set; }
        public string salestype { get; set; }
        public string sez { get; set; }
        public string state { get; set; }
        public string transportermapped { get; set; }
        public string trnstype { get; set; }
    }
}
