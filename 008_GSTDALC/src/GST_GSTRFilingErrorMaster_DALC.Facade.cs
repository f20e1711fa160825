/*
 * Lets a caller holding only the application object reach GST_GSTRFilingErrorMaster_DALC's insert
 * and its three list and lookup queries. Each method builds a new DALC from app and forwards its
 * arguments unchanged. The queries copy the error back through a local; the insert does not.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC
{
    /// <summary>
    /// The calls GetRemotClassObject (GetRemotClassObject.FilingStatus.cs) makes on an unbound GST_GSTRFilingErrorMaster_DALC: each
    /// takes the application object and runs the method it names on an instance built for it.
    /// </summary>
    public partial class GST_GSTRFilingErrorMaster_DALC
    {
        /// <summary>An instance that only forwards; it opens no database.</summary>
        public GST_GSTRFilingErrorMaster_DALC()
        {
        }

        public bool GST_GSTRFilingErrorMaster_DALC_InsertGST_GSTRFilingErrorMaster(GSTApplicatationClass app, List<EntityPChild> stc, ref BrasatiaException.BrasatiaException webexception)
        {
            // InsertNew takes a WebtelException by ref, so the error goes through a local of that
            // type and webexception is left as passed.
            WebtelException.WebtelException e = webexception;
            return new GST_GSTRFilingErrorMaster_DALC(app).InsertNew(stc, ref e);
        }

        /// <summary>
        /// Takes no filter argument; the list is whatever GetDataGST_GSTRFilingErrorMasterList
        /// returns.
        /// </summary>
        public DataSet GST_GSTRFilingErrorMaster_DALC_GetDataGST_GSTRFilingErrorMasterList(GSTApplicatationClass app, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_GSTRFilingErrorMaster_DALC(app).GetDataGST_GSTRFilingErrorMasterList(ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Id is a long here, unlike the double status id the next method takes.
        /// </summary>
        public DataSet GST_GSTRFilingErrorMaster_DALC_GetDataGST_GSTRFilingErrorMasterById(GSTApplicatationClass app, long Id, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_GSTRFilingErrorMaster_DALC(app).GetDataGST_GSTRFilingErrorMasterById(Id, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// GSTRFillingStatusID is a double and is passed without conversion to
        /// GetGSTRFilingErrorList.
        /// </summary>
        public DataSet GST_GSTRFilingErrorMaster_DALC_GetGSTRFilingErrorList(GSTApplicatationClass app, double GSTRFillingStatusID, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_GSTRFilingErrorMaster_DALC(app).GetGSTRFilingErrorList(GSTRFillingStatusID, ref e);
            webexception = e;
            return result;
        }
    }
}
