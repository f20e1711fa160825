/*
 * Forwards the state-mapping work of GST_MapState_BLL to the remote object, inserting a serialized
 * mapping or reading the mapped states.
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
    /// <summary>The server receivers of GST_MapState_BLL, joined to the server object's members.</summary>
    public partial class GST_MapState_BLL
    {
        static class GST_MapState_DALC
        {
            /// <summary>
            /// The caller's exception object goes to the server by reference directly, with no
            /// local object or conversion.
            /// </summary>
            public static bool Insert(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.Insert_MappedState(bData, ref webexception);
            }
            public static DataSet get_Mapped_States(GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GST_MappedStates(ref webexception);
            }
        }
    }
}
