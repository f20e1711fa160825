/*
 * Wraps the rows of type GSTR9_Item. The list stays null until assigned because the constructor
 * creates none. CollectionObject is given 9999999.
 */
using System.Collections.Generic;
using JsonFormatterPlus;
using ELDABEX;
using ELDABEX.API.GSTR9;

namespace ELDABEX.API.GSTR9
{
    public class GSTR9_Table17
    {
    
    List<GSTR9_Item> _items; public GSTR9_Table17() { 

        }
   			[CollectionObject(9999999)]
        public List<GSTR9_Item> items
        {
            get { return _items; }
            set { _items = value; }
        }
    }
}
