using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;
using GSTEntity;
using MySql.Data.MySqlClient;

namespace GSTDALC
{
    /// <summary>
    /// Members GetRemotClassObject.cs calls on itself: the byte[] forms the clients send and get
    /// (BinaryFormatter, as the client side serialises its entity lists), and GetTableStructure,
    /// which CreateOrganisationMaster invokes by name.
    /// </summary>
    public partial class GetRemotClassObject
    {
        /// <summary>The application object the unbound DALC calls of GetRemotClassObject.Masters.cs take.</summary>
        private GSTApplicatationClass get_connection_GST()
        {
            return obj_GSTApplicatationClass;
        }

        private GSTApplicatationClass get_connection_ts()
        {
            return obj_GSTApplicatationClass;
        }

        private static object DeSerialiseObject(byte[] bData)
        {
            using (MemoryStream ms = new MemoryStream(bData))
                return new BinaryFormatter().Deserialize(ms);
        }

        private static List<EntityPChild> DeSerialise(byte[] bData)
        {
            return (List<EntityPChild>)DeSerialiseObject(bData);
        }

        private static List<EntityPChild> ByteArrayToObject(byte[] bData)
        {
            return DeSerialise(bData);
        }

        private static ArrayList DeSerialiseArrayList(byte[] bData)
        {
            return (ArrayList)DeSerialiseObject(bData);
        }

        private static byte[] SerializeData_DataSet(DataSet ds)
        {
            ds.RemotingFormat = SerializationFormat.Binary;
            using (MemoryStream ms = new MemoryStream())
            {
                new BinaryFormatter().Serialize(ms, ds);
                return ms.ToArray();
            }
        }

        /// <summary>
        /// Runs one SQL text (a SELECT or a "call procedure") on the organisation database and
        /// returns its result sets (BaseDALC.GetDataSet). When the statement fails it returns null,
        /// as the callers test for, with the failure logged in webexception.
        /// </summary>
        public DataSet GetDataset(string sql, ref BrasatiaException.BrasatiaException webexception)
        {
            if (webexception == null)
                webexception = new BrasatiaException.BrasatiaException();
            WebtelException.WebtelException error = webexception;
            DataSet ds = new BaseDALC(obj_GSTApplicatationClass).GetDataSet(new Dictionary<string, string> { { "Table", sql } }, ref error);
            return ds.Tables.Count == 0 ? null : ds;
        }

        /// <summary>
        /// The tables of the organisation database and of tbl_WGSTORG (TABLE_SCHEMA, TABLE_NAME), as
        /// the table Tbl_MySqlOrgAndWGST: it holds rows only when both databases hold tables, so a
        /// start with either of them missing or empty goes on to create them.
        /// </summary>
        public DataSet GetTableStructure(WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            if (!clsMySQLDatabaseUtil.CreateMySQLServerConnection())
            {
                webexception.LogInfo("GetTableStructure: the MySQL server could not be reached");
                return ds;
            }
            string org = ((IGSTApplicatationClass)obj_GSTApplicatationClass).Getdbname();
            string wgst = obj_GSTApplicatationClass.wgstorg;
            clsMySQLDatabaseUtil db = new clsMySQLDatabaseUtil(clsMySQLDatabaseUtil.ServerConnectionName);
            if (db.OpenConnection())
            {
                MySqlCommand cmd = new MySqlCommand();
                cmd.Parameters.AddWithValue("@org", org);
                cmd.Parameters.AddWithValue("@wgst", wgst);
                ds = db.GetDataSet(cmd, new List<string> { "select TABLE_SCHEMA, TABLE_NAME from information_schema.TABLES where TABLE_SCHEMA in (@org, @wgst)" }, new List<string> { "Tbl_MySqlOrgAndWGST" });
                db.CloseConnection();
                DataTable tables = ds.Tables["Tbl_MySqlOrgAndWGST"];
                if (tables != null)
                {
                    bool orgHasTables = false, wgstHasTables = false;
                    foreach (DataRow row in tables.Rows)
                    {
                        string schema = Convert.ToString(row["TABLE_SCHEMA"]);
                        orgHasTables |= string.Equals(schema, org, StringComparison.OrdinalIgnoreCase);
                        wgstHasTables |= string.Equals(schema, wgst, StringComparison.OrdinalIgnoreCase);
                    }
                    if (!(orgHasTables && wgstHasTables))
                        tables.Clear();
                }
            }
            return ds;
        }
    }
}
