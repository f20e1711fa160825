/*
 * Passes the B2CS data of GST_B2CS_BLL to and from the remote client, through a field-less call
 * object held in a readonly field. Insert hands a byte[] payload to the GST_B2CS_DALC member and
 * returns its bool. GetCurrentMonthData returns a DataSet for one assessee, premise, Fyear and
 * MonthId.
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
    /// <summary>The server receivers of GST_B2CS_BLL, joined to the server object's members.</summary>
    public partial class GST_B2CS_BLL
    {
        readonly ObjDAC_B2CSCalls objDAC_B2CS = new ObjDAC_B2CSCalls();

        sealed class ObjDAC_B2CSCalls
        {
            /// <summary>
            /// Calls GST_B2CS_DALC, not the GST_B2CSA_DALC member that GST_B2CSAmmdended_BLL uses.
            /// </summary>
            public bool Insert(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_B2CS_DALC(bData, ref webexception);
            }
            public DataSet GetCurrentMonthData(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_B2CS_DALC_GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
        }
    }
}
