/*
 * Internal sealed BaseDALC subclass whose constructor only passes the application object to the
 * base class.
 */
using System.Collections.Generic;
using GSTDALC;

namespace Support
{
    internal sealed partial class GstInternalDalc : BaseDALC
    {
        Dictionary<string, string> param;

        public GstInternalDalc(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }
    }
}
