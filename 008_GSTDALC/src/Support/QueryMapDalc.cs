/*
 * Declares a partial BaseDALC subclass that hands the application object to the base constructor
 * and holds a string dictionary field.
 */
using System;
using System.Collections.Generic;
using WebtelException;
using System.Data.OleDb;
using GSTUtility;
using GSTDALC;
namespace Support
{
    internal sealed partial class QueryMapDalc : BaseDALC
    {
        Dictionary<String, String> lstQueryMap;

        public QueryMapDalc(GSTApplicatationClass GSTAppObj)
            : base(GSTAppObj)
        {

        }

    }
}
