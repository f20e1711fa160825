/*
 * Gathers one GSTR1A payload: gstin and fp strings plus five lists, namely b2b and b2ba of the
 * invoice types above, cdn of GSTR1ACDNInvoiceData, cdna, and GSTR1ASummary. Every list starts
 * null, and a name-based serializer uses the lowercase property names as keys.
 */
using System.Collections.Generic;

namespace ELDABEX.API.GSTR1A
{
    public class GSTR1ATotal
    {
        #region Private Variable
        private string _gstin;
        private string _fp;
        private List<GSTR1AB2BInvoiceData> _b2b;
        private List<GSTR1AB2BAInvoiceData> _b2ba;
        private List<GSTR1ACDNInvoiceData> _cdn;
        private List<GSTR1ACDNAInvoiceData> _cdna;
        private List<GSTR1ASummary> _GSTR1ASummary;
        #endregion
        #region Public Varibale
        public string gstin
        {
            set { _gstin = value; }
            get { return _gstin; }
        }
        public string fp
        {
            set { _fp = value; }
            get { return _fp; }
        }
        public List<GSTR1AB2BInvoiceData> b2b
        {
            set { _b2b = value; }
            get { return _b2b; }
        }
        public List<GSTR1AB2BAInvoiceData> b2ba
        {
            set { _b2ba = value; }
            get { return _b2ba; }
        }
        public List<GSTR1ACDNInvoiceData> cdn
        {
            set { _cdn = value; }
            get { return _cdn; }
        }
        public List<GSTR1ACDNAInvoiceData> cdna
        {
            set { _cdna = value; }
            get { return _cdna; }
        }
        /// <summary>
        /// The property has the same name as its type, GSTR1ASummary. C# allows this and resolves
        /// each use from context, but inside this class a bare GSTR1ASummary can refer to either
        /// one.
        /// </summary>
        public List<GSTR1ASummary> GSTR1ASummary
        {
            set { _GSTR1ASummary = value; }
            get { return _GSTR1ASummary; }
        }
        #endregion
    }
}
