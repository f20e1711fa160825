/*
 * Declares a partial BaseDALC subclass that hands the application object to the base constructor
 * and holds a string dictionary field.
 */
using System;
using System.Collections.Generic;
using WebtelException;
using MySql.Data.MySqlClient;
using GSTDALC;


namespace Support
{
    internal sealed partial class CacheMapDalc : BaseDALC
    {
        Dictionary<String, String> lstRoleMaster;

        public CacheMapDalc(GSTApplicatationClass GSTAppObj)
            : base(GSTAppObj)
        {
        }

    }
}
