/*
 * Holds one HSN summary row with no logic. Rates and amounts are decimal and read 0 until set, and
 * codes and descriptors are strings that are null until set. It also has two int members and a
 * reference to the staging row it came from.
 */
using System;

namespace GSTEntity
{
    /// <summary>A row of the table of this name; its columns are the members the business and data layers read and set.</summary>
    [Serializable]
    public class GST_PushHSNSummaryMaster : EntityPChild
    {
        public string C33 { get; set; }
        public decimal CESSAMT { get; set; }
        public decimal CESSRATE { get; set; }
        public string CESSUNIT { get; set; }
        public decimal CGSTAMT { get; set; }
        public decimal CGSTRATE { get; set; }
        public string DATABASERECORDID { get; set; }
        public string ERROR_CODE { get; set; }
        public string HSN { get; set; }
        public string HSNVOLUMEUNIT { get; set; }
        public string HSN_DESCRIPTION { get; set; }
        public decimal IGSTAMT { get; set; }
        public decimal IGSTRATE { get; set; }
        public int InowDisplayPage { get; set; }
        public int InowDisplayRows { get; set; }
        public decimal SGSTAMT { get; set; }
        public decimal SGSTRATE { get; set; }
        public decimal TAXABLEVALUE { get; set; }
        public string TableName { get; set; }
        public string UQC { get; set; }
        public string VALIDATIONTYPE { get; set; }
        public string VERSION { get; set; }
        public string FILE_DATAID { get; set; }
        public string RETURNTYPE { get; set; }
        public string RETURNPERIOD { get; set; }
        /// <summary>
        /// This property has the same name as its class, which C# allows. It is null until
        /// assigned, so code reading GST_STAGING_INWARD.GSTR1_SUPPLIER_GSTIN through it must check
        /// for null first. Because that class is also [Serializable], serializing this row carries
        /// the referenced object with it.
        /// </summary>
        public GST_STAGING_INWARD GST_STAGING_INWARD { get; set; }
    }
}
