/*
 * Maps each remote method name onto InwsupfromISD_DALC's own insert, party list, party-by-id,
 * delete and GSTR-3B amendment methods. Each wrapper replaces a null error object with a new
 * BrasatiaException before delegating. All but the insert then copy that object back into
 * webexception, so those callers get a non-null object back unless the called method sets e to
 * null.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>The method names GetRemotClassObject.Gstr3BAndRegistration.cs calls on InwsupfromISD_DALC, joined to its own methods.</summary>
    public partial class InwsupfromISD_DALC
    {
        public bool InwsupfromISD_DALC_InsertInwsupfromISD(List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            // e is a WebtelException-typed local and is not written back, so a null webexception
            // stays null after the call.
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return InsertNew(entities, ref e);
        }

        public DataSet InwsupfromISD_DALC_GetDataPartylist(double Assesseeid, double PremiseId, int Monthid, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetDataPartylist(Assesseeid, PremiseId, Monthid, Fyear, ref e);
            webexception = e;
            return result;
        }

        public DataSet InwsupfromISD_DALC_GetDataParty_ById(int prmPartyId, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetDataParty_ById(prmPartyId, ref e);
            webexception = e;
            return result;
        }

        public bool InwsupfromISD_DALC_DeleteInwsupfromISD(double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            bool result = DeleteInwsupfromISD(Assesseeid, PremiseId, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Every argument, ProcName included, goes unchanged and in the same order to
        /// GSTR3BAmmendment_DALC. Only the error object is substituted, and only when it is null.
        /// </summary>
        public DataSet GSTR3BAmmendment_remote(int Fyear, int Month, string ProcName, double GSTAsseessId, double GSTPremiseId, string Premisestatecode, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GSTR3BAmmendment_DALC(Fyear, Month, ProcName, GSTAsseessId, GSTPremiseId, Premisestatecode, ref e);
            webexception = e;
            return result;
        }
    }
}
