using System;

namespace GSTEntity
{
    // GENERATED-ENTITY: columns are the members the parts read and set.
    [Serializable]
    public class GST_PushHSNSummaryMaster : EntityPChild
    {
        public string C33 { get; set; }
        public string CESSAMT { get; set; }
        public string CESSRATE { get; set; }
        public string CESSUNIT { get; set; }
        public string CGSTAMT { get; set; }
        public string CGSTRATE { get; set; }
        public string DATABASERECORDID { get; set; }
        public string ERROR_CODE { get; set; }
        public string HSN { get; set; }
        public string HSNVOLUMEUNIT { get; set; }
        public string HSN_DESCRIPTION { get; set; }
        public string IGSTAMT { get; set; }
        public string IGSTRATE { get; set; }
        public string InowDisplayPage { get; set; }
        public string InowDisplayRows { get; set; }
        public string SGSTAMT { get; set; }
        public string SGSTRATE { get; set; }
        public string TAXABLEVALUE { get; set; }
        public string TableName { get; set; }
        public string UQC { get; set; }
        public string VALIDATIONTYPE { get; set; }
    }
}
