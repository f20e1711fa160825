/*
 * Holds one double, txval, serialized under its own name, and is used by Table5's NilRated
 * property.
 */
using System;

namespace ELDABEX.API.GSTR9
{
    public class GSTR9_Nil
    {
        private System.Double _txvalfield;

        public GSTR9_Nil() { }

        public System.Double txval
        {
            get { return _txvalfield; }
            set { _txvalfield = value; }
        }
    }
}
