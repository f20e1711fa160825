/*
 * Models a table whose itc_claimedfrom9 entry is a GSTR9C_9To9c_ItcClaimedfrom9 with four double
 * amounts (cgst, sgst, igst, cess), alongside a list of Error entries. Both classes only store and
 * return values. System.Collections.Generic is imported for the List type.
 */
using System.Collections.Generic;

namespace ELDABEX.API.GSTR9C
{
    public class GSTR9C_9To9c_ItcClaimedfrom9
    {
        private double _cgst;

        private double _sgst;

        private double _igst;

        private double _cess;

        public GSTR9C_9To9c_ItcClaimedfrom9()
        {
        }

        public double cgst
        {
            get
            {
                return this._cgst;
            }
            set
            {
                this._cgst = value;
            }
        }

        public double sgst
        {
            get
            {
                return this._sgst;
            }
            set
            {
                this._sgst = value;
            }
        }

        public double igst
        {
            get
            {
                return this._igst;
            }
            set
            {
                this._igst = value;
            }
        }

        public double cess
        {
            get
            {
                return this._cess;
            }
            set
            {
                this._cess = value;
            }
        }
    }


    /// <summary>
    /// The constructor creates neither member, so itc_claimedfrom9 and errors both start null.
    /// Callers must assign them or check for null before use.
    /// </summary>
    public class GSTR9C_9To9c_Table12 
    {
        //"table12": { "itc_claimedfrom9": { "cgst": 0, "sgst": 0, "igst": 0, "cess": 0 }, "errors": [ { "field_path": "string", "reason": "string" } ] }

        private GSTR9C_9To9c_ItcClaimedfrom9 _itcClaimedfrom9;

        private List<Error> _errors;

        public GSTR9C_9To9c_Table12()
        {
        }

        public GSTR9C_9To9c_ItcClaimedfrom9 itc_claimedfrom9
        {
            get
            {
                return this._itcClaimedfrom9;
            }
            set
            {
                this._itcClaimedfrom9 = value;
            }
        }

        public List<Error> errors
        {
            get
            {
                return this._errors;
            }
            // Stores the caller's list reference, not a copy, so adding to that list afterwards
            // changes what errors returns. Assigning null is accepted.
            set
            {
                this._errors = value;
            }
        }
    }
}
