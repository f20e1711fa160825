/*
 * Declares an internal sealed class on BaseDALC whose constructor passes the application object to
 * the base and which holds a query dictionary field.
 */
using GSTUtil;
using System.Collections.Generic;
using GSTUtility;
using WebtelException;
using Log;
using GSTServerUtil;

namespace Support
{
    internal sealed partial class ReportCacheDalc2 : GSTDALC.BaseDALC
    {
        #region "Variables"
        private Dictionary<string, string> LstQuery;

        #endregion
        public ReportCacheDalc2(GSTDALC.GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }
    }
}
