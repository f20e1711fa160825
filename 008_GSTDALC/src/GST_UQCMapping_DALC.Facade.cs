/*
 * Forwards each call to a new GST_UqcMapping_DALC built from the application object passed in.
 * Nothing is kept between calls.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC
{
    /// <summary>
    /// The name GetRemotClassObject (GetRemotClassObject.FilingStatus.cs) builds GST_UqcMapping_DALC under: each
    /// call takes the application object and runs on a GST_UqcMapping_DALC built for it.
    /// </summary>
    public class GST_UQCMapping_DALC
    {
        /// <summary>
        /// Copies the error reference into a local, lets the call work on it, then writes it back.
        /// The caller therefore sees whatever error object the inner call leaves.
        /// </summary>
        public DataSet GST_UQCMapping_DALC_GetUqcMappingList(GSTApplicatationClass app, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_UqcMapping_DALC(app).GetUqcMappingList(ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Follows the same copy-in, copy-back pattern as the list read above.
        /// </summary>
        public DataSet GST_UQCMapping_DALC_GetDataForUqcMapping(GSTApplicatationClass app, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_UqcMapping_DALC(app).GetDataForUQCMapping(ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// The error reference is not written back here, so webexception keeps the caller's own
        /// object after the call.
        /// </summary>
        public bool GST_UQCMapping_DALC_Insert(GSTApplicatationClass app, List<EntityPChild> stc, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception;
            return new GST_UqcMapping_DALC(app).InsertNew(stc, ref e);
        }
    }
}
