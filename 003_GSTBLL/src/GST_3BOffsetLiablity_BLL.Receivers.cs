using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_3BOffsetLiablity_BLL, joined to the server object's members.</summary>
    public partial class GST_3BOffsetLiablity_BLL
    {
        static class DataMast_3BOfset
        {
            public static GST_3BOffsetLiablity getNew3BOffSetLia() { return new GST_3BOffsetLiablity(); }
        }
    }
}
