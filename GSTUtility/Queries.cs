namespace GSTUtility
{
    /// <summary>
    /// Names of the stored queries the data layer asks its query runner for; each name is its own text,
    /// but for the two deletes, which their caller follows directly with the id: they are the parts of
    /// one named request ("#procedure@@value", called by the data layer's DalcQueryRunner).
    /// </summary>
    public static class Queries
    {
        public const string GST_AdvanceAdjustmentDetails_Delete = "@#GST_AdvanceAdjustmentDetails_Delete@@";
        public const string GST_AdvanceAdjustmentDetails_GetByDocumentNo = "GST_AdvanceAdjustmentDetails_GetByDocumentNo";
        public const string GST_AdvanceAdjustment_ByAssmtYearPartyId_Get = "GST_AdvanceAdjustment_ByAssmtYearPartyId_Get";
        public const string GST_AdvanceAdjustment_Delete = "#GST_AdvanceAdjustment_Delete@@";
        public const string GST_AdvanceAdjustment_GetReferencedRecords = "GST_AdvanceAdjustment_GetReferencedRecords";
        public const string GST_AdvanceAdjustment_IsClosed_Get = "GST_AdvanceAdjustment_IsClosed_Get";
        public const string GST_AdvanceAdjustment_List_Get = "GST_AdvanceAdjustment_List_Get";
        public const string GST_AdvanceAdjustmentdetails_ByAdvanceId_Get = "GST_AdvanceAdjustmentdetails_ByAdvanceId_Get";
        public const string GST_AssessmentHistory_GetByAssessmentyear = "GST_AssessmentHistory_GetByAssessmentyear";
        public const string GST_ClassifiedPartyForAdvanceAdjustment_Get = "GST_ClassifiedPartyForAdvanceAdjustment_Get";
        public const string GST_ClassifiedParty_GetByAssmtYearPremisePartyId = "GST_ClassifiedParty_GetByAssmtYearPremisePartyId";
        public const string GST_ClassifiedParty_GetByAssmtYearPremiseTransporterId = "GST_ClassifiedParty_GetByAssmtYearPremiseTransporterId";
        public const string GST_SaleRegister_GetByMasterAssesseeAssessmentYearPremiseYear = "GST_SaleRegister_GetByMasterAssesseeAssessmentYearPremiseYear";
        public const string GST_SaleRegister_GetByPartyIdList = "GST_SaleRegister_GetByPartyIdList";
        public const string GST_TPTHistory_GetTptid = "GST_TPTHistory_GetTptid";
    }
}
