/*
 * Lets a caller holding only an unbound GST_KMP_DALC reach the bound data methods. Each forwarder
 * builds a new GST_KMP_DALC from the application object it receives and calls the matching method
 * on it, so no instance or state is shared between calls. The caller's error object is put into a
 * local WebtelException, with a new BrasatiaException substituted when the caller passes null.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>
    /// The calls GetRemotClassObject.Masters.cs makes on an unbound GST_KMP_DALC: each takes the
    /// application object and runs the method it names on an instance built for it.
    /// </summary>
    public partial class GST_KMP_DALC
    {
        /// <summary>An instance that only forwards; it opens no database.</summary>
        public GST_KMP_DALC()
        {
        }

        public bool GST_KMP_DALC_InsertGST_KMP(GSTApplicatationClass app, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            // Because e is a separate local, the inner call can change the object webexception
            // refers to, but an object it assigns to e stays here. When webexception was null, the
            // fresh BrasatiaException is not handed back. The same holds for every forwarder
            // below.
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_KMP_DALC(app).InsertNew(entities, ref e);
        }

        public DataSet GST_KMP_DALC_GetDataGST_KMPList(GSTApplicatationClass app, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_KMP_DALC(app).GetDataGST_KMPList(ref e);
        }

        public DataSet GST_KMP_DALC_GetDataGST_KMPListByAssesseeId(GSTApplicatationClass app, double AssesseeId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_KMP_DALC(app).GetDataGST_KMPListByAssesseeId(AssesseeId, ref e);
        }

        public DataSet GST_KMP_DALC_GetDataGST_KMPById(GSTApplicatationClass app, double Id, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_KMP_DALC(app).GetDataGST_KMPById(Id, ref e);
        }

        /// <summary>
        /// KMPId and DelFlag pass through unchanged to UpdateDelFlag, and the bool is whatever that
        /// method returns.
        /// </summary>
        public bool GST_KMP_DALC_UpdateDelFlag(GSTApplicatationClass app, long KMPId, int DelFlag, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_KMP_DALC(app).UpdateDelFlag(KMPId, DelFlag, ref e);
        }

        public bool GST_KMP_DALC_IsPANExist(GSTApplicatationClass app, double AssesseeId, string PAN, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_KMP_DALC(app).IsPANExist(AssesseeId, PAN, ref e);
        }
    }
}
