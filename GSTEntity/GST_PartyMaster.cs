/*
 * Holds one party or ledger record as auto-properties with no logic. It has several overlapping
 * fields that nothing keeps in step. StateCode, StateName, Statecode_as_TIN and GSTStateCode are
 * separate strings. Address, Address2 and Add1 are separate addresses. LedgerName,
 * OrganisationName and PartyName are separate names.
 */
using System;

namespace GSTEntity
{
    /// <summary>A party (ledger) as imported from an account package or kept in the party master.</summary>
    [Serializable]
    public class GST_PartyMaster : EntityBaseNew
    {
        public string ledgerCode { get; set; }
        public string LedgerName { get; set; }
        public string ParentCode { get; set; }
        public string StateCode { get; set; }
        public string StateName { get; set; }
        public string Statecode_as_TIN { get; set; }
        public string CountryISDCode { get; set; }
        public string GSTRegistrationType { get; set; }
        public string Address { get; set; }
        public string Address2 { get; set; }
        public string GSTIN { get; set; }
        /// <summary>
        /// IsCash, VendorType, VendorTaxType and the two GSTIN type IDs are int, not bool or enum,
        /// so any integer is accepted and an unset one reads 0.
        /// </summary>
        public int IsCash { get; set; }
        public long UnitID { get; set; }
        public int VendorType { get; set; }
        public string GSTStateCode { get; set; }
        public string ServiceTaxRegNumber { get; set; }
        public string ExportIdentificationNo { get; set; }
        public int GSTINRegisteredTypeID { get; set; }
        public int GSTINTypeID { get; set; }
        public string PAN { get; set; }
        public string EmailID { get; set; }
        public string Add1 { get; set; }
        public string OrganisationName { get; set; }
        public string PartyName { get; set; }
        /// <summary>
        /// YearID, CompanyID and UnitID are long and default to 0 when not set.
        /// </summary>
        public long YearID { get; set; }
        public long CompanyID { get; set; }
        public int VendorTaxType { get; set; }
        public string VendorCode { get; set; }
    }
}
