/*
 * An internal sealed BaseDALC subclass holding one parameter dictionary; its constructor only
 * forwards the application object.
 */
using System.Collections.Generic;
using GSTDALC;

namespace Support
{
    internal sealed partial class GstHelperDALC : BaseDALC
    {
        Dictionary<string, string> dctParameters;

        public GstHelperDALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }
    }
}
