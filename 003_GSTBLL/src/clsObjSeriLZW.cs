using System.Collections.Generic;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>Turns the queued rows into the byte[] the server object's members take.</summary>
    public static class clsObjSeriLZW
    {
        public static byte[] Compress(List<EntityPChild> rows) { return bll_Util.ObjectToByteArray(rows); }
        public static byte[] Compress(List<GST_GenericInsertQuery> statements) { return bll_Util.ObjectToByteArray(statements); }
    }
}
