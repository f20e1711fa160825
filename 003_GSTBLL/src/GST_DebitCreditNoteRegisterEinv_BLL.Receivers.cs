using System;
using System.Collections.Generic;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The connection kind and batching helpers GST_DebitCreditNoteRegisterEinv_BLL reads.</summary>
    public partial class GST_DebitCreditNoteRegisterEinv_BLL
    {
        enum EnumDALCType { GM_REMOTING, GM_WCF }

        /// <summary>This client reaches the server object over .NET remoting (ApplicationRegistration_BLL), so the plain list goes in one call.</summary>
        static class ApplicationContext
        {
            public static readonly EnumDALCType DalcType = EnumDALCType.GM_REMOTING;
            /// <summary>Records per call on the WCF path, as the sibling register's 500-record slices (GST_DebitCreditNoteRegister_BLL).</summary>
            public static readonly int BatchSize = 500;
        }
        static class CdParam
        {
            public static List<EntityPChild> GetRecs(List<EntityPChild> rows, int startIndex, int count) { return rows.GetRange(startIndex, count); }
        }
    }
}
