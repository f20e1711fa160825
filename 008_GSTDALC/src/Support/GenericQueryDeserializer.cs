using System.Collections.Generic;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;
using GSTEntity;

namespace Support
{
    /// <summary>The List&lt;GST_GenericInsertQuery&gt; a client sends as byte[] (BinaryFormatter, as the client writes it), read back.</summary>
    public static class GenericQueryDeserializer
    {
        public static List<GST_GenericInsertQuery> Deserialize_List_GenericQuery(byte[] data)
        {
            using (MemoryStream ms = new MemoryStream(data))
                return (List<GST_GenericInsertQuery>)new BinaryFormatter().Deserialize(ms);
        }

    }
}
