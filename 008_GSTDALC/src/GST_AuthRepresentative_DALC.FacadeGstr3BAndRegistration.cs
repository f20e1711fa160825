/*
 * Lets a caller holding a BrasatiaException reach this class's own insert and read methods, which
 * take a WebtelException by ref. Each method moves the caller's error object into a base-typed
 * local and returns the inner method's result unchanged.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>The method names GetRemotClassObject.Gstr3BAndRegistration.cs calls on GST_AuthRepresentative_DALC, joined to its own methods.</summary>
    public partial class GST_AuthRepresentative_DALC
    {
        public bool GST_AuthRepresentative_DALC_InsertGST_AuthRepresentative(List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            // The local is needed because a ref argument must match the parameter type exactly. A
            // null webexception is replaced by a new object here, but the caller's variable is not
            // updated to it.
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return InsertNew(entities, ref e);
        }

        public DataSet GST_AuthRepresentative_DALC_GetDataGST_AuthRepresentativeList(double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            // The assessee and premise ids pass through unchanged as the list filter.
            return GetDataGST_AuthRepresentativeList(Assesseeid, PremiseId, ref e);
        }

        public DataSet GST_AuthRepresentative_DALC_GetDataGST_AuthRepresentativeById(double Id, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return GetDataGST_AuthRepresentativeById(Id, ref e);
        }
    }
}
