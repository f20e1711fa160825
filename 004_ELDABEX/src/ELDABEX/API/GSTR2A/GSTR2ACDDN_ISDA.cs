/*
 * Declares two data classes that each group a list under a ctin and cfs pair: GSTR2ACdna holds its
 * notes in nt and GSTR2AIsda holds its documents in doclist. Both lists stay null until assigned.
 */
namespace ELDABEX.API.GSTR2A
{
    using System.Collections.Generic;
    /// <summary>
    /// CDNR
    /// </summary>
    [System.SerializableAttribute()]
    public class GSTR2ACdna
    {
        public GSTR2ACdna()
        {
        }
        public string ctin
        {
            get;
            set;
        }
        public string cfs
        {
            get;
            set;
        }
        public List<GSTR2ACdna_Nt> nt
        {
            get;
            set;
        }
    }
    /// <summary>
    /// ISDA
    /// </summary>
    [System.SerializableAttribute()]
    public class GSTR2AIsda
    {
        public GSTR2AIsda()
        {
        }
        public string ctin
        {
            get;
            set;
        }
        public string cfs
        {
            get;
            set;
        }
        /// <summary>
        /// doclist plays the part that nt plays in GSTR2ACdna, and neither class carries error_msg
        /// or error_cd.
        /// </summary>
        public List<GSTR2AIsda_Doclist> doclist
        {
            get;
            set;
        }
    }
}
