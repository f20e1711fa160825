namespace GSTBLL
{
    public partial class Print_GSTR2Report_BLL
    {
        /// <summary>The report's data master, made by the constructor. The report's reads go to the server object, which runs the data layer there.</summary>
        GSTR2RptDataMaster DALCPrintGSTR2BJObj;

        sealed class GSTR2RptDataMaster
        {
            public GSTR2RptDataMaster(string connection) { }
        }
    }
}
