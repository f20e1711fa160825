namespace GSTBLL
{
    public partial class Print_GSTR4Report_BLL
    {
        /// <summary>The report's data master, made by the constructor. The report's reads go to the server object, which runs the data layer there.</summary>
        Print_GSTR4DataMaster DALCPrintGSTR4Obj;

        sealed class Print_GSTR4DataMaster
        {
            public Print_GSTR4DataMaster(string connection) { }
        }
    }
}
