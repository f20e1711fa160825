/*
 * Loads the two embedded e-way bill error code XML files into one DataSet; C_Test serves only as a
 * type whose assembly holds those resources.
 */
using System.Data;
using System.IO;
using System.Reflection;
using System.Security.Cryptography;

namespace GSTAPIUtility
{
    public class C_Test
    {
        public C_Test()
        {
        }
    }

    public class ReadResourceData
    {
        public ReadResourceData()
        {
        }
        /// <summary>
        /// retrun all eway bill error codes in error and data set
        /// </summary>
        /// <returns></returns>
        public static DataSet GetEWAYBillErrorCodeData()
        {
            Assembly CurrentAssembly = typeof(C_Test).Assembly;
            string filepath = "";
            Stream stream = null;
            DataSet ds = new DataSet();
            string[] Lists = CurrentAssembly.GetManifestResourceNames();
            // The third manifest resource name, at index 2, becomes the prefix of the file name,
            // so the result depends on resource order and an IndexOutOfRangeException is thrown
            // when fewer than three resources exist.
            filepath = Lists[2] + "." + "EWayBillErrorCodes.xml";
            stream = CurrentAssembly.GetManifestResourceStream(filepath);
            ds.ReadXml(stream);

            Lists = CurrentAssembly.GetManifestResourceNames();
            filepath = Lists[2] + "." + "EWayBillErrorCodeCorrections.xml";
            stream = CurrentAssembly.GetManifestResourceStream(filepath);
            // The corrections file is read into the same DataSet as the first file, so its tables
            // are added beside or merged into those already loaded.
            XmlReadMode readMode = ds.ReadXml(stream);
            stream.Close();

            return ds;
        }

    }
}
