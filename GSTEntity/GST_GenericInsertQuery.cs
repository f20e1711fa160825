/*
 * Describes one insert as data: table name, column name, value and update members. Through
 * SubInsQueryList, each instance can carry further instances of its own type, forming a tree.
 * Unlike the row classes, it has no base class.
 */
using System;
using System.Collections.Generic;

namespace GSTEntity
{
    /// <summary>One generic insert the data layer builds: table, columns, values and the update on a duplicate key.</summary>
    [Serializable]
    public class GST_GenericInsertQuery
    {
        public long TransID { get; set; }
        public int Qrytype { get; set; }
        public string Qrytblname { get; set; }
        public string Qrycolname { get; set; }
        /// <summary>
        /// The value and the update value each come both as a decimal (Qryvalue, Qryupdatevalue)
        /// and as string members, so the reader of this object must choose which member to use.
        /// </summary>
        public decimal Qryvalue { get; set; }
        public string Qryvalue2 { get; set; }
        public string Qryeqalto { get; set; }
        public decimal Qryupdatevalue { get; set; }
        public string Qryupdatevalue1 { get; set; }
        public string Qryupdatevalue2 { get; set; }
        public string Qryduplicateupdatetocalmonthtab { get; set; }
        public string Qryduplicateupdatetocalmonthtab1 { get; set; }
        public string Qryduplicateupdatetocalmonthtab2 { get; set; }
        /// <summary>
        /// The list has no initializer, so it is null until a caller assigns one. Code walking the
        /// tree must check for null before iterating. Its element type is this class, which is
        /// itself [Serializable], so a nested tree serializes along with its root.
        /// </summary>
        public List<GST_GenericInsertQuery> SubInsQueryList { get; set; }
    }
}
