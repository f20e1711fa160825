/*
 * Server receivers for GST_1B2CSA_BLL: a nested db class with an insert and a current-month read,
 * each calling one server member and handing back a WebtelException through an out parameter.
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
    /// <summary>The server receivers of GST_1B2CSA_BLL, joined to the server object's members.</summary>
    public partial class GST_1B2CSA_BLL
    {
        static class db
        {
            public static bool DA_InsertGST_1B2CSARegister(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                // An out parameter has to be assigned before it can be passed by ref, so a new
                // WebtelException is created first. The server member then works on that same
                // object.
                webexception = new WebtelException.WebtelException();
                return remoteClient.GST_1B2CSA_DALC_GST_B2CSARegister(bData, ref webexception);
            }
            public static DataSet DA_GetB2CSAData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out WebtelException.WebtelException webexception)
            {
                // This server member reports through a BrasatiaException. A local one collects it,
                // and ExceptionCarrier.AsWebtel produces the WebtelException that this signature
                // hands out.
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST_1B2CSA_DALC_GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
    }
}
