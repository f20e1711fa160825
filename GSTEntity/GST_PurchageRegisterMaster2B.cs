using System;
using System.Collections.Generic;

namespace GSTEntity
{
    /// <summary>A row of the table of this name; its columns are the members the business and data layers read and set.</summary>
    [Serializable]
    public class GST_PurchageRegisterMaster2B : EntityBaseNew
    {
        public int DeleteRow { get; set; }
        public long PurchageRegisterID { get; set; }

        private readonly List<object> itemwisePurchageRegisterList = new List<object>();

        /// <summary>The invoice's item rows.</summary>
        public List<object> ItemwisePurchageRegisterList { get { return itemwisePurchageRegisterList; } }
    }
}
