/*
 * Reads and saves the application settings table. The static Insert hands an entity list to
 * BaseDALC.InsertNew on a given instance, and GetAppSettingsData selects every settings row
 * ordered by Id from the database named by mdl_dbname.
 */
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace Support
{
    /// <summary>
    /// The application settings calls of GetRemotClassObject.StagingAndGstr4.cs (GST_AppSettings_DALC there): the
    /// rows of GST_AppSettings, saved with BaseDALC.InsertNew.
    /// </summary>
    internal sealed class GstDalcPlaceholder : BaseDALC
    {
        private const string SettingsTable = "GST_AppSettings";

        public GstDalcPlaceholder(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }

        public static bool Insert(GstDalcPlaceholder dalc, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            // A null error is replaced here, so the caller always ends up with an object. The
            // variable error starts as that same object, so details InsertNew adds to it can be
            // seen through webexception.
            if (webexception == null) webexception = new BrasatiaException.BrasatiaException();
            WebtelException.WebtelException error = webexception;
            return dalc.InsertNew(entities, ref error);
        }

        public DataSet GetAppSettingsData(ref BrasatiaException.BrasatiaException webexception)
        {
            return ParameterisedQuery.Select(mdl_dbname, SettingsTable, "select * from " + SettingsTable + " order by Id", ref webexception);
        }
    }
}
