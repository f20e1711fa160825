using System.Collections.Generic;
using Support;

namespace GSTDALC
{
    /// <summary>The delete flag the client's B1 certificate screen sets through GST_CertificateB1Master_DALC_UpdateDelFlag.</summary>
    public partial class GST_CertificateB1Master_DALC
    {
        /// <summary>Sets the delete flag of one certificate record, as GST_BankMaster_DALC.UpdateDelFlag does for a bank.</summary>
        public bool UpdateDelFlag(long CertificateId, int DelFlag, ref BrasatiaException.BrasatiaException webexception)
        {
            return ParameterisedQuery.Execute(mdl_dbname,
                new List<string> { "UPDATE GST_CertificateB1Master SET DELFLAG = @delflag WHERE ROWID = @id" },
                ref webexception, "@delflag", DelFlag, "@id", CertificateId);
        }
    }
}
