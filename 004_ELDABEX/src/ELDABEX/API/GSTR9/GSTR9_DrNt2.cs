/*
 * Wraps a single txval double, written and read under that exact name, for Table5's DebitNotes
 * entry.
 */
using System;

namespace ELDABEX.API.GSTR9
{
    public class GSTR9_DrNt2
    {
        private System.Double _txvalfield;

        public GSTR9_DrNt2() { }

        public System.Double txval
        {
            get { return _txvalfield; }
            set { _txvalfield = value; }
        }
    }
}
