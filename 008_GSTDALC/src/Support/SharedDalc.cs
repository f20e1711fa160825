/*
 * Sealed internal class, built on BaseDALC rather than ItcProcedureDALC, whose constructor only
 * passes the application object to the base.
 */
using GSTUtility;
using GSTDAO;
using GSTDALC;
using System.Collections.Generic;
namespace Support
{
    internal sealed partial class SharedDalc : BaseDALC
    {

        #region DECLARATION
        /// <summary>
        /// Only declared here and never set by the constructor.
        /// </summary>
        Dictionary<string, string> obj_Dic_DALC;
        #endregion

        #region CONSTRUCTOR
        /// <summary>
        /// Instantiate SharedDalc class with specified parameters
        /// </summary>
        public SharedDalc(GSTApplicatationClass obj_GSTApplicatationClass) :
            base(obj_GSTApplicatationClass)
        {
        }
        #endregion
    }
}
