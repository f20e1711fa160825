/*
 * Wraps two GST_9CHash_DALC members of the server object and hands out the empty entity that rows
 * are built from. Each call starts with a new carrier, which the server fills by ref and the
 * caller reads after the answer.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    public static partial class gstRef
    {
        public static partial class DataBll
        {
            /// <summary>The server receiver GST_9CHash_DAL, joined to the server object's members.</summary>
            public static class GST_9CHash_DAL
            {
                public static GSTEntity.GST_9CHash Details9CTable()
                {
                    return new GSTEntity.GST_9CHash();
                }
                /// <summary>
                /// bData is the serialized row list, and the bool is the server member's answer.
                /// </summary>
                public static bool InsertTransactionData(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
                {
                    webexception = new BrasatiaException.BrasatiaException();
                    return remoteClient.GST_9CHash_DALC_Insert(bData, ref webexception);
                }
                /// <summary>
                /// The ids go over as long and the year as int, all unchanged.
                /// </summary>
                public static DataSet GetData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
                {
                    webexception = new BrasatiaException.BrasatiaException();
                    return remoteClient.GST_9CHash_DALC_GetData(AssesseeId, PremiseId, Fyear, ref webexception);
                }
            }
        }
    }
}
