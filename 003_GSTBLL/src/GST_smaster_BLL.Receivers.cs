/*
 * Passes the insert, and the data read keyed by CDKey_val and RegID_val, to the server object. The
 * carrier conversion runs the other way from the user-lock receivers. The server member fills a
 * carrier of one type, and ExceptionCarrier.AsWebtel turns it into the type that the caller's out
 * parameter holds. The conversion happens after the call, so it is the filled carrier that gets
 * converted.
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
    /// <summary>The server receivers of GST_smaster_BLL, joined to the server object's members.</summary>
    public partial class GST_smaster_BLL
    {
        static class GST_smaster_DALC
        {
            public static bool Insert(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_smaster_DALC_Insertsmaster(bData, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet GetsmasterData(GetRemotClassObject remoteClient, string CDKey_val, string RegID_val, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST_smaster_DALC_GetDatasmaster(CDKey_val, RegID_val, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
    }
}
