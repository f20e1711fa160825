/*
 * Fetches Tally master data for an assessee and premise from the server object. The server member
 * fills a WebtelException, which ExceptionCarrier.AsBrasatia converts for the caller.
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
    /// <summary>The server receivers of ImportTallyData_BLL, joined to the server object's members.</summary>
    public partial class ImportTallyData_BLL
    {
        static class TallyMasterDataReader
        {
            public static DataSet GetMasterData(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.ImportTallyData_DALC_GetMasterData(Assesseeid, PremiseId, ref e);
                // The caller's ref variable is reassigned to the converted carrier; the value it
                // held on entry is never read.
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
    }
}
