/*
 * Passes filing-step inserts and several scoped step queries to the remote client: single return
 * type, all steps, quarterly, yearly, last five, all premises for a period, and a cleanup delete.
 * Each method puts a new BrasatiaException in its out parameter and gives it to the remote call by
 * reference. Most methods here take MonthId before Fyear, unlike the Fyear-then-MonthId order used
 * elsewhere, so positional arguments must follow each signature.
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
    /// <summary>The server receivers of GST_GSTRFilingSteps_BLL, joined to the server object's members.</summary>
    public partial class GST_GSTRFilingSteps_BLL
    {
        static class GST_GSTRFilingSteps_DAL
        {
            /// <summary>
            /// Returns the remote insert's bool unchanged, with error details only in webexception.
            /// </summary>
            public static bool InsertGST_GSTRFilingSteps(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_GSTRFilingSteps_DALC_InsertGST_GSTRFilingSteps(bData, ref webexception);
            }
            /// <summary>
            /// MonthId comes before Fyear here. Swapping them still compiles because both are int,
            /// but it queries the wrong period.
            /// </summary>
            public static DataSet GetGST_GSTFillingStep(GetRemotClassObject remoteClient, long AsseesseID, long PremiseID, int MonthId, int Fyear, string ReturnType, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_GSTRFilingSteps_DALC_GetGST_GSTFillingStep(AsseesseID, PremiseID, MonthId, Fyear, ReturnType, ref webexception);
            }
            /// <summary>
            /// The same period scope as GetGST_GSTFillingStep, without the ReturnType filter.
            /// </summary>
            public static DataSet GetGST_GSTFillingStepall(GetRemotClassObject remoteClient, long AsseesseID, long PremiseID, int MonthId, int Fyear, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_GSTRFilingSteps_DALC_GetGST_GSTFillingStepall(AsseesseID, PremiseID, MonthId, Fyear, ref webexception);
            }
            /// <summary>
            /// A quarterly variant. The extra monthidQuterly goes after Fyear, and MonthId still
            /// comes before Fyear.
            /// </summary>
            public static DataSet GST_GSTFillingStepallQtrly(GetRemotClassObject remoteClient, long AsseesseID, long PremiseID, int MonthId, int Fyear, int monthidQuterly, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_GSTRFilingSteps_DALC_GetGST_GSTFillingStepallQtrly(AsseesseID, PremiseID, MonthId, Fyear, monthidQuterly, ref webexception);
            }
            /// <summary>
            /// Yearly scope, so there is no MonthId.
            /// </summary>
            public static DataSet GST_GSTFillingStepYearly(GetRemotClassObject remoteClient, long AsseesseID, long PremiseID, int Fyear, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_GSTRFilingSteps_DALC_GetGST_GSTFillingStepYearly(AsseesseID, PremiseID, Fyear, ref webexception);
            }
            /// <summary>
            /// Here Fyear is a string, not an int, and goes to the remote call as text.
            /// </summary>
            public static DataSet GetGST_GSTFillingLastFive(GetRemotClassObject remoteClient, long AsseesseID, long PremiseID, string Fyear, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_GSTRFilingSteps_DALC_GetGST_GSTFillingLastFive(AsseesseID, PremiseID, Fyear, ref webexception);
            }
            /// <summary>
            /// No assessee or premise arguments, so the query spans every premise for the given
            /// MonthId and Fyear.
            /// </summary>
            public static DataSet GetGST_GSTFillingStepALL(GetRemotClassObject remoteClient, int MonthId, int Fyear, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GetGST_GSTFillingStepallALL(MonthId, Fyear, ref webexception);
            }
            /// <summary>
            /// Takes no filter. Which filing-status rows get deleted is decided entirely by the
            /// remote call.
            /// </summary>
            public static bool DeleteWrongReturnFilingstaus(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.DeleteWrongReturnFilingstaus(ref webexception);
            }
        }
    }
}
