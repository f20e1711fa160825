/*
 * Declares part of a sealed BaseDALC subclass, passing its application object to the base
 * constructor.
 */
using GSTDALC;
using System.Collections.Generic;

namespace Support
{
    internal sealed partial class LookupDataAccess : BaseDALC
    {
        private Dictionary<string, string> LstQuery;

        public LookupDataAccess(GSTApplicatationClass s) : base(s)
        {
        }
    }
}
