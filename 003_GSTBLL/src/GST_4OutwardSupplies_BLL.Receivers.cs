using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_4OutwardSupplies_BLL, joined to the server object's members.</summary>
    public partial class GST_4OutwardSupplies_BLL
    {
        static class clsGST_4OutwardSuppliesDLC
        {
            public static GST_4OutwardSupplies GetObject() { return new GST_4OutwardSupplies(); }
        }
    }
}
