/*
 * Internal sealed data-access class on BaseDALC; its constructor only forwards the application
 * object to the base.
 */
using System.Collections.Generic;
using GSTDALC;

namespace Support
{
    internal sealed partial class SecondaryDalc : BaseDALC
    {
        private Dictionary<string, string> dctparemeter;

        public SecondaryDalc(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }
    }
}
