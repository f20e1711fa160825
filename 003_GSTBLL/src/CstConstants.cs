using System;

namespace GSTBLL
{
    /// <summary>
    /// The encoded table is not part of this source; this loader exists only so that its callers compile.
    /// (The insert modes and the procedure name of the report-template business class.)
    /// </summary>
    public static class CstConstants
    {
        static string Hidden() { throw new NotSupportedException("CstConstants: the encoded table is not part of this source."); }

        public static string DataInsertMode { get { return Hidden(); } }
        public static string SingleRecordInsert { get { return Hidden(); } }
        public static string RegionInsert { get { return Hidden(); } }
        public static string GstReportTemplateGenerator { get { return Hidden(); } }
        // (The state codes the advance-tax push compares a location's state with.)
        public static string KeralaStateTinPrefix { get { return Hidden(); } }
        public static string UPStateTinPrefix { get { return Hidden(); } }
        public static string KarnatakStateTinPrefix { get { return Hidden(); } }
        public static string TamilNaduStateTinPrefix { get { return Hidden(); } }
    }
}
