/*
 * Forwards the nil-data work of GST_NilData_BLL to the remote object: inserting a serialized
 * record, reading one month's data and reading data for a GSTR1 report. The caller's exception
 * object is passed straight through by reference.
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
    /// <summary>The server receivers of GST_NilData_BLL, joined to the server object's members.</summary>
    public partial class GST_NilData_BLL
    {
        static class GST_NilData_DALC
        {
            public static bool Insert(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GST_NilData_DALC_Insert(bData, ref webexception);
            }
            public static DataSet get_Nil_Data_ByAssesseePremiseFinYear(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GST_NilData_DALC_GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
            /// <summary>
            /// Takes two month ids, MonthId and MonthIdL, and passes both to the server in that
            /// order; swapping them changes what the server is asked for.
            /// </summary>
            public static DataSet get_Nil_Data_GSTR1Report(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, int MonthIdL, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GST_NilData_DALC_GetNilDataForGSTR1Report(AssesseeId, PremiseId, Fyear, MonthId, MonthIdL, ref webexception);
            }
        }
    }
}
