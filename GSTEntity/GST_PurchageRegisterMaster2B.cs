using System;
using System.Collections.Generic;

namespace GSTEntity
{
    // GENERATED-ENTITY: columns are the members the parts read and set.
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
