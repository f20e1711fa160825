namespace ELDABEX.API.PublicAPI
{
    /// <summary>The error code of a taxpayer search reply.</summary>
    public partial class SearchTaxpayer
    {
        public string error_cd { get; set; }
    }
}
