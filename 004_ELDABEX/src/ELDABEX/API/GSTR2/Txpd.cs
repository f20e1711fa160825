/*
 * Holds one record that pairs the strings chksum, pos, sply_ty and flag with a list of
 * itemdetails_txpd entries and two error strings, error_msg and error_cd. All seven properties
 * pass straight through to private fields. Nothing ties the error fields to the data fields, so
 * the caller decides which ones are set.
 */
using System.Collections.Generic;

namespace ELDABEX.API.GSTR2
{
    public class Txpd
    {
        private string _chksum;
        private string _pos;
        private string _splyTy;
        /// <summary>
        /// The list is null until assigned, because the constructor creates none, so code that adds
        /// entries must first set itms.
        /// </summary>
        private List<itemdetails_txpd> _itms;
        private string _flag;
        private string _errorMsg;
        private string _errorCd;

        public Txpd()
        {
        }

        public string chksum
        {
            get
            {
                return this._chksum;
            }
            set
            {
                this._chksum = value;
            }
        }

        public string pos
        {
            get
            {
                return this._pos;
            }
            set
            {
                this._pos = value;
            }
        }

        public string sply_ty
        {
            get
            {
                return this._splyTy;
            }
            set
            {
                this._splyTy = value;
            }
        }

        public List<itemdetails_txpd> itms
        {
            get
            {
                return this._itms;
            }
            // Stores the list reference as given, and the getter hands out that same instance, so
            // edits made through it change this record.
            set
            {
                this._itms = value;
            }
        }

        public string flag
        {
            get
            {
                return this._flag;
            }
            set
            {
                this._flag = value;
            }
        }

        public string error_msg
        {
            get
            {
                return this._errorMsg;
            }
            set
            {
                this._errorMsg = value;
            }
        }

        public string error_cd
        {
            get
            {
                return this._errorCd;
            }
            set
            {
                this._errorCd = value;
            }
        }
    }
}
