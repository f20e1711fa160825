namespace GSTBLL
{
    public partial class Print_GSTR2AReport_BLL
    {
        /// <summary>The report's data master, made by the constructor. The report's reads go to the server object, which runs the data layer there.</summary>
        Print_GSTR2ADataMaster DALCPrintGSTR2ABJObj;

        sealed class Print_GSTR2ADataMaster
        {
            public Print_GSTR2ADataMaster(string connection) { }
        }
    }
}
