/*
 * Lets a caller holding only the application object run GST_GSTINStatus_DALC's GSTIN lookup, list,
 * bulk search, search-data delete, filing-status list and insert. Every method builds a new DALC
 * from app and forwards to one instance method whose name differs from its own, so the mapping
 * below is where to look when renaming either side. Reads and the delete copy the error back
 * through a local; the insert does not.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC
{
    /// <summary>
    /// The calls GetRemotClassObject (GetRemotClassObject.FilingStatus.cs) makes on an unbound GST_GSTINStatus_DALC: each
    /// takes the application object and runs the method it names on an instance built for it.
    /// </summary>
    public partial class GST_GSTINStatus_DALC
    {
        /// <summary>An instance that only forwards; it opens no database.</summary>
        public GST_GSTINStatus_DALC()
        {
        }

        /// <summary>
        /// Forwards SearchGSTIN unchanged to GetDataGST_GSTINStatusByGSTIN.
        /// </summary>
        public DataSet GST_GSTINStatus_DALC_GetGST_GSTINStatusByGSTIN(GSTApplicatationClass app, string SearchGSTIN, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_GSTINStatus_DALC(app).GetDataGST_GSTINStatusByGSTIN(SearchGSTIN, ref e);
            webexception = e;
            return result;
        }

        public DataSet GST_GSTINStatus_DALC_GetGST_GSTINStatus(GSTApplicatationClass app, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_GSTINStatus_DALC(app).GetDataGST_GSTINStatusList(ref e);
            webexception = e;
            return result;
        }

        public bool GST_GSTINStatus_DALC_Insert(GSTApplicatationClass app, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            // The WebtelException local fits InsertNew's ref parameter and is not written back to
            // webexception.
            WebtelException.WebtelException e = webexception;
            return new GST_GSTINStatus_DALC(app).InsertNew(entities, ref e);
        }

        /// <summary>
        /// Maps to GstDalC_GetDataSearchBulk, which takes no filter beyond the error.
        /// </summary>
        public DataSet GST_GSTINStatus_GetDataSearchBulk(GSTApplicatationClass app, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_GSTINStatus_DALC(app).GstDalC_GetDataSearchBulk(ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Takes no key, so which rows DeleteSearchData removes is decided by that method alone;
        /// its bool comes back as returned.
        /// </summary>
        public bool GST_GSTINStatus_DeleteSearchData(GSTApplicatationClass app, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            bool result = new GST_GSTINStatus_DALC(app).DeleteSearchData(ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Despite its filing-status name, this runs on a GST_GSTINStatus_DALC and calls
        /// GetDataGST_filingstatusStatusList.
        /// </summary>
        public DataSet GST_FilingStatus_DALC_GetGST_FilingStatus(GSTApplicatationClass app, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_GSTINStatus_DALC(app).GetDataGST_filingstatusStatusList(ref e);
            webexception = e;
            return result;
        }
    }
}
