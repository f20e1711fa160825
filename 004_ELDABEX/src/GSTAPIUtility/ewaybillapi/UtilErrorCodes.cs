using System;
using System.Configuration;
using System.Data;
using System.IO;

namespace GSTAPIUtility.ewaybillapi
{
    /// <summary>
    /// The e-way bill error-code table that GetErrorDescription searches: table "items" with the
    /// columns errorcode, errordesc and funType. It is read once from the DataSet XML file named by
    /// the appSettings key "EwbErrorCodesFile" (default EwbErrorCodes.xml in the program folder);
    /// without that file the table is empty and codes stay untranslated.
    /// </summary>
    public partial class Util
    {
        private static DataSet _errorCodes;
        private static readonly object _errorCodesLock = new object();

        public static DataSet GetErrorCodes()
        {
            lock (_errorCodesLock)
            {
                if (_errorCodes == null)
                {
                    DataSet ds = new DataSet();
                    string file = ConfigurationManager.AppSettings["EwbErrorCodesFile"];
                    if (string.IsNullOrEmpty(file))
                        file = "EwbErrorCodes.xml";
                    if (!Path.IsPathRooted(file))
                        file = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, file);
                    if (File.Exists(file))
                        ds.ReadXml(file);
                    if (!ds.Tables.Contains("items"))
                    {
                        DataTable items = ds.Tables.Add("items");
                        items.Columns.Add("errorcode");
                        items.Columns.Add("errordesc");
                        items.Columns.Add("funType");
                    }
                    _errorCodes = ds;
                }
                return _errorCodes.Copy();
            }
        }
    }
}
