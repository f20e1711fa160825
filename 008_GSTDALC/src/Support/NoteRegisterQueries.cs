using System.Collections.Generic;
using System.Data;

namespace Support
{
    /// <summary>
    /// The reads and deletes of a purchase debit/credit note register that the GSTR-2 and GSTR-4
    /// note calls of the facade pieces make: a master table of notes and a detail table of their
    /// lines, joined on the parent key (master table name + "Id", as BaseDALC saves children). A
    /// month is the notes whose AssesseeId, PremiseId, Fyear and MonthId name it. Tables in the
    /// result: the master's and the detail's names.
    /// </summary>
    internal sealed class NoteRegisterQueries
    {
        private readonly string database;
        private readonly string master;
        private readonly string detail;

        public NoteRegisterQueries(string database, string masterTable, string detailTable)
        {
            this.database = database;
            master = masterTable;
            detail = detailTable;
        }

        private string Key { get { return master + "Id"; } }

        /// <summary>The notes that meet the condition (on the master, alias m) and their lines.</summary>
        public DataSet NotesWithLines<T>(string condition, ref T webexception, params object[] parameters) where T : WebtelException.WebtelException
        {
            string where = string.IsNullOrEmpty(condition) ? string.Empty : " where " + condition;
            return ParameterisedQuery.Select(database,
                new List<string> { master, detail },
                new List<string>
                {
                    "select m.* from " + master + " m" + where + " order by m.Id",
                    "select d.* from " + detail + " d inner join " + master + " m on d." + Key + " = m.Id" + where + " order by d." + Key + ", d.Id"
                },
                ref webexception, parameters);
        }

        /// <summary>The notes that meet the condition, without lines.</summary>
        public DataSet Notes<T>(string condition, ref T webexception, params object[] parameters) where T : WebtelException.WebtelException
        {
            return ParameterisedQuery.Select(database, master, "select m.* from " + master + " m where " + condition + " order by m.Id", ref webexception, parameters);
        }

        /// <summary>The month's notes (condition on alias m) with the given extra condition.</summary>
        public static string Month(string extra)
        {
            return "m.AssesseeId = @assessee and m.PremiseId = @premise and m.Fyear = @fyear and m.MonthId = @month" + (string.IsNullOrEmpty(extra) ? string.Empty : " and " + extra);
        }

        /// <summary>The sums of the lines of the month's notes, grouped by the given columns (of the master m or the lines d).</summary>
        public DataSet Summary<T>(string tableName, string groupBy, string condition, ref T webexception, params object[] parameters) where T : WebtelException.WebtelException
        {
            string sql = "select " + groupBy + ", count(distinct m.Id) as NoteCount, sum(d.TaxableValue) as TaxableValue, sum(d.IGST) as IGST, sum(d.CGST) as CGST, sum(d.SGST) as SGST, sum(d.Cess) as Cess"
                + " from " + master + " m inner join " + detail + " d on d." + Key + " = m.Id where " + condition + " group by " + groupBy + " order by " + groupBy;
            return ParameterisedQuery.Select(database, tableName, sql, ref webexception, parameters);
        }

        /// <summary>True when a note meets the condition.</summary>
        public bool Exists<T>(string condition, ref T webexception, params object[] parameters) where T : WebtelException.WebtelException
        {
            DataSet ds = ParameterisedQuery.Select(database, master, "select count(*) from " + master + " m where " + condition, ref webexception, parameters);
            return ds.Tables.Count > 0 && ds.Tables[0].Rows.Count > 0 && System.Convert.ToInt64(ds.Tables[0].Rows[0][0]) > 0;
        }

        /// <summary>Deletes one note and its lines (one transaction).</summary>
        public bool DeleteNote<T>(long id, ref T webexception) where T : WebtelException.WebtelException
        {
            return ParameterisedQuery.Execute(database,
                new List<string> { "delete from " + detail + " where " + Key + " = @id", "delete from " + master + " where Id = @id" },
                ref webexception, "@id", id);
        }
    }
}
