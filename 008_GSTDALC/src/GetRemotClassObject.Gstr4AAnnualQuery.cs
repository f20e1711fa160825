namespace GSTDALC
{
    public partial class GetRemotClassObject
    {
        /// <summary>The GSTR-4 annual 2A query GetRemotClassObject.OnlineGstr1Gstr2.cs calls as GetGSTR_4ADataAnnualy2A.GetGSTR_4ADataAnnualy2A(...).</summary>
        private static readonly Support.Gstr4AAnnualQuery GetGSTR_4ADataAnnualy2A = new Support.Gstr4AAnnualQuery();
    }
}
