using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using MySql.Data.MySqlClient;

namespace GSTDALC
{
    /// <summary>
    /// Backup and restore of one premise's data in the organisation database: the rows of a table
    /// for the premise, the database's column list, free queries, and the inserts that restore a
    /// backup (BaseDALC.InsertQuery / InsertQueryBulk). A premise's rows are those whose
    /// fk_assesseeid and fk_premiseid columns name it.
    /// </summary>
    public class GstWorkspaceDalc : BaseDALC
    {
        private readonly GSTApplicatationClass app;

        public GstWorkspaceDalc(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
            app = obj_GSTApplicatationClass;
        }

        /// <summary>The premise's rows of one table.</summary>
        public DataSet GST_SelectBackupRestoreBybackupTable(int AssesseeId, int PremiseID, string TableName)
        {
            MySqlCommand cmd = new MySqlCommand();
            cmd.Parameters.AddWithValue("@assessee", AssesseeId);
            cmd.Parameters.AddWithValue("@premise", PremiseID);
            return Query(cmd, "select * from `" + TableName.Replace("`", "``") + "` where fk_assesseeid = @assessee and fk_premiseid = @premise", TableName);
        }

        /// <summary>The premise's rows of every table that has fk_assesseeid and fk_premiseid, as DataSet XML.</summary>
        public string GST_GetPremiseBackup(int AssesseeId, int PremiseID)
        {
            DataSet backup = new DataSet("PremiseBackup");
            DataSet tables = Query(new MySqlCommand(), "select c.TABLE_NAME from information_schema.COLUMNS c join information_schema.COLUMNS p on p.TABLE_SCHEMA = c.TABLE_SCHEMA and p.TABLE_NAME = c.TABLE_NAME and p.COLUMN_NAME = 'fk_premiseid' where c.TABLE_SCHEMA = database() and c.COLUMN_NAME = 'fk_assesseeid'", "Tables");
            if (tables.Tables.Count > 0)
            {
                foreach (DataRow row in tables.Tables[0].Rows)
                {
                    DataSet rows = GST_SelectBackupRestoreBybackupTable(AssesseeId, PremiseID, Convert.ToString(row[0]));
                    if (rows.Tables.Count > 0)
                        backup.Tables.Add(rows.Tables[0].Copy());
                }
            }
            return backup.GetXml();
        }

        /// <summary>The organisation database's tables and columns (TABLE_NAME, COLUMN_NAME, DATA_TYPE).</summary>
        public DataSet GetDatabseSchemaGetDs()
        {
            return Query(new MySqlCommand(), "select TABLE_NAME, COLUMN_NAME, DATA_TYPE from information_schema.COLUMNS where TABLE_SCHEMA = database() order by TABLE_NAME, ORDINAL_POSITION", "Schema");
        }

        /// <summary>Runs the query the backup names; its result is the table named after the backup table.</summary>
        public DataSet GetDynamicQuery(string BackupTable, string GetDynamicQuery)
        {
            return Query(new MySqlCommand(), GetDynamicQuery, BackupTable);
        }

        public long InsertQuery(string Query, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException error = webexception ?? new BrasatiaException.BrasatiaException();
            return InsertQuery(Query, ref error);
        }

        /// <summary>Restores the rows of the backup XML's tagName elements (BaseDALC.InsertQueryBulk).</summary>
        public bool GST_BackupRestoreDALC_InsertQueryBulk(string tagName, string xml, Hashtable AssesseeList, ref Hashtable PartyList, ref BrasatiaException.BrasatiaException webexception)
        {
            XmlDocument doc = new XmlDocument();
            doc.XmlResolver = null;
            doc.LoadXml(xml);
            WebtelException.WebtelException error = webexception ?? new BrasatiaException.BrasatiaException();
            return InsertQueryBulk(tagName, doc, AssesseeList, ref PartyList, ref error);
        }

        private DataSet Query(MySqlCommand cmd, string sql, string tableName)
        {
            DataSet ds = new DataSet();
            if (!clscustomValidation.CompDetails(app.ToString()))
                return ds;
            clsMySQLDatabaseUtil db = new clsMySQLDatabaseUtil(app.ToString());
            if (db.OpenConnection())
            {
                ds = db.GetDataSet(cmd, new List<string> { sql }, new List<string> { tableName });
                db.CloseConnection();
            }
            return ds;
        }
    }
}
