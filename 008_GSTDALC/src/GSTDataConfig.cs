using System;
using System.IO;
using System.Xml;

namespace GSTDALC
{
    /// <summary>
    /// Writes the schema file (TableCreateMysql.xml: a document element holding version and node
    /// elements, one statement per node) out as the text file CreateTable then loads and runs.
    /// </summary>
    public static class GSTDataConfig
    {
        public static bool XMLtoTextXSL(string SourceXml, string TargetFile)
        {
            try
            {
                XmlDocument xdoc = new XmlDocument();
                xdoc.XmlResolver = null;
                xdoc.Load(SourceXml);
                File.WriteAllText(TargetFile, xdoc.OuterXml);
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }
    }
}
