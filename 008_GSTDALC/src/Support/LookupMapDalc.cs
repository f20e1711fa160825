/*
 * Declares a partial BaseDALC subclass that forwards the application object to the base
 * constructor and holds a string dictionary.
 */
using System;
using System.Collections.Generic;
using WebtelException;
using GSTDALC;

namespace Support
{
    internal sealed partial class LookupMapDalc : BaseDALC
    {
        Dictionary<String, String> LcLocationMaster;

        public LookupMapDalc(GSTApplicatationClass GSTAppObj)
            : base(GSTAppObj)
        {
        }

    }
}
