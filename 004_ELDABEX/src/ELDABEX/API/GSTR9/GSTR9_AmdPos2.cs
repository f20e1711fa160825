/*
 * Holds one double, txval, which serializes under its own name and reads as zero when the key is
 * absent.
 */
using System;

namespace ELDABEX.API.GSTR9
{
    public class GSTR9_AmdPos2
    {
        private System.Double _txvalfield;

        public GSTR9_AmdPos2() { }

        public System.Double txval
        {
            get { return _txvalfield; }
            set { _txvalfield = value; }
        }
    }
}
