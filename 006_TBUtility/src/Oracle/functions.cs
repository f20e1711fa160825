using System;
using System.Data;
using System.Data.OleDb;
using System.IO;
using System.Xml;

namespace TBUtility.Oracle
{
    /// <summary>
    /// Reads the part's settings file (TBUtility.dll.config beside the program: add elements named
    /// by connection type, each with setting elements holding name/value pairs) and runs the
    /// Oracle queries it names through OLE DB.
    /// </summary>
    internal static class functions
    {
        /// <summary>The program folder.</summary>
        public static string getapppath()
        {
            return AppDomain.CurrentDomain.BaseDirectory;
        }

        /// <summary>The settings file in a folder.</summary>
        public static string findconfigfilepath(string appPath)
        {
            return Path.Combine(appPath ?? "", "TBUtility.dll.config");
        }

        public static void retrieveconfigfileinfo(XmlDocument doc, string path)
        {
            doc.XmlResolver = null;
            doc.Load(path);
        }

        /// <summary>The predicate that picks a setting by name, as FindNodesByValue takes it.</summary>
        public static string nsappender_value(string name)
        {
            return "name='" + name + "']";
        }

        /// <summary>The first node matching //element[@predicate (the predicate carries its own closing bracket and any path after it); null when none does.</summary>
        public static XmlNode FindNodesByValue(XmlDocument doc, string element, string predicate)
        {
            return doc.SelectSingleNode("//" + element + "[@" + predicate);
        }

        /// <summary>The value of an attribute or the text of an element.</summary>
        public static string getvalueforelement(XmlNode node)
        {
            return node == null ? "" : (node.Value ?? node.InnerText);
        }

        /// <summary>The query a setting element holds in its value attribute.</summary>
        public static string getvalueforQuery(XmlNode node)
        {
            if (node == null)
            {
                return "";
            }
            XmlAttribute value = node.Attributes == null ? null : node.Attributes["value"];
            return value != null ? value.Value : node.InnerText;
        }

        /// <summary>Opens the connection and runs the query; the reader closes the connection when it is closed.</summary>
        public static IDataReader ExecuteOleDbReader(string query, string connectionString)
        {
            OleDbConnection connection = new OleDbConnection(connectionString);
            OleDbCommand command = new OleDbCommand(query, connection);
            connection.Open();
            return command.ExecuteReader(CommandBehavior.CloseConnection);
        }

        /// <summary>Loads the rows of a reader into a table of that name; the number of rows.</summary>
        public static int fillDatainDataSet(IDataReader reader, DataSet dataSet, string tableName)
        {
            using (reader)
            {
                DataTable table = new DataTable(tableName);
                table.Load(reader);
                dataSet.Tables.Add(table);
                return table.Rows.Count;
            }
        }
    }
}
