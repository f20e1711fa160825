/*
 * Wraps the rows of type GSTR9_Item2 in a list that is null until a caller assigns one. Its
 * attribute takes 9999999.
 */
using System.Collections.Generic;
using JsonFormatterPlus;
using ELDABEX;

namespace ELDABEX.API.GSTR9
{
    public class GSTR9_Table18
    {
    
    List<GSTR9_Item2> _items; public GSTR9_Table18() { 

        }
   		[CollectionObject(9999999)]
        public List<GSTR9_Item2> items
        {
            get { return _items; }
            set { _items = value; }
        }
    }
}
