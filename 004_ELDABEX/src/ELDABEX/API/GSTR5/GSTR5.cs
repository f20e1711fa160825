/*
 * Plain data holders for a GSTR5 return. GSTR5Total groups a gstin with six lists of section
 * records, and GSTR5_B2BItm pairs a num with one GSTR5_B2BItmDet of six doubles. No member
 * computes or checks anything: each getter returns its field and each setter stores the value as
 * given. A new object has null strings, lists and itm_det, and zero for num and the doubles, until
 * a caller assigns them.
 */
using ELDABEX.API;
using ELDABEX.API.Codes;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using System.Collections.Generic;
using System.Security.Cryptography;
namespace ELDABEX.API.GSTR5
{
    public class GSTR5Total
    {
        private string _gstin;
        /// <summary>
        /// The six list fields start null, not empty, so code that adds to b2b or reads its Count
        /// must assign a list first or it gets a NullReferenceException.
        /// </summary>
        private System.Collections.Generic.List<GSTR5_B2b> _b2b;
        private System.Collections.Generic.List<GSTR5_Cdn> _cdn;
        private System.Collections.Generic.List<GSTR5_ImpG> _impG;
        private System.Collections.Generic.List<GSTR5_B2cl> _b2cl;
        private System.Collections.Generic.List<GSTR5_B2cs> _b2cs;
        private System.Collections.Generic.List<GSTR5_Cdnur> _cdnur;

        public GSTR5Total() { }
        public string gstin {
            get {
                return _gstin;
            }
            set {
            _gstin = value;
            }
        }

        public System.Collections.Generic.List<GSTR5_B2b> b2b {
            get {
                return _b2b;
            }
            set {
            _b2b = value;
            }
        }

        public System.Collections.Generic.List<GSTR5_Cdn> cdn {
            get {
                return _cdn;
            }
            set {
            _cdn = value;
            }
        }

        /// <summary>
        /// The public name imp_g differs from the backing field _impG, so anything that maps this
        /// class by property name sees imp_g, not impG.
        /// </summary>
        public System.Collections.Generic.List<GSTR5_ImpG> imp_g {
            get {
                return _impG;
            }
            set {
            _impG = value;
            }
        }

        public System.Collections.Generic.List<GSTR5_B2cl> b2cl {
            get {
                return _b2cl;
            }
            set {
            _b2cl = value;
            }
        }

        public System.Collections.Generic.List<GSTR5_B2cs> b2cs {
            get {
                return _b2cs;
            }
            set {
            _b2cs = value;
            }
        }

        public System.Collections.Generic.List<GSTR5_Cdnur> cdnur {
            get {
                return _cdnur;
            }
            set {
            _cdnur = value;
            }
        }
    }

    public class GSTR5_B2BItmDet
    {
        /// <summary>
        /// Each double here defaults to 0.0, so an rt that was never set cannot be told apart from
        /// one set to zero.
        /// </summary>
        private double _rt;
        private double _txval;
        private double _iamt;
        private double _camt;
        private double _samt;
        private double _csamt;

        public GSTR5_B2BItmDet() { }
        public double rt {
            get {
                return _rt;
            }
            set {
            _rt = value;
            }
        }

        public double txval {
            get {
                return _txval;
            }
            set {
            _txval = value;
            }
        }

        public double iamt {
            get {
                return _iamt;
            }
            set {
            _iamt = value;
            }
        }

        public double camt {
            get {
                return _camt;
            }
            set {
            _camt = value;
            }
        }

        public double samt {
            get {
                return _samt;
            }
            set {
            _samt = value;
            }
        }

        public double csamt {
            get {
                return _csamt;
            }
            set {
            _csamt = value;
            }
        }
    }

    public class GSTR5_B2BItm
    {
        private int _num;
        /// <summary>
        /// Holds a single GSTR5_B2BItmDet, not a list. It stays null until set, so reading
        /// itm_det.rt on a new GSTR5_B2BItm throws a NullReferenceException.
        /// </summary>
        private GSTR5_B2BItmDet _itmDet;

        public GSTR5_B2BItm() { }
        public int num {
            get {
                return _num;
            }
            set {
            _num = value;
            }
        }

        public GSTR5_B2BItmDet itm_det {
            get {
                return _itmDet;
            }
            set {
            _itmDet = value;
            }
        }
    }
}
