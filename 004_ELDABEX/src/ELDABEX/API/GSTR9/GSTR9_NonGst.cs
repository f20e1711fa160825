/*
 * Holds one double, txval, serialized under its own name, and is used by Table5's NonGstSupplies
 * property.
 */
using System;

namespace ELDABEX.API.GSTR9
{
    public class GSTR9_NonGst
    {
        private System.Double _txvalfield;

        public GSTR9_NonGst() { }

        public System.Double txval
        {
            get { return _txvalfield; }
            set { _txvalfield = value; }
        }
    }
}
