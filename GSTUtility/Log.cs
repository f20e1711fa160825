using System.Diagnostics;

namespace GSTUtility
{
    /// <summary>The trace log of the data layer (System.Diagnostics trace listeners).</summary>
    public static class Log
    {
        public static void traceMessage(string message)
        {
            Trace.WriteLine(message);
        }

        public static void traceErrorMessage(string message)
        {
            Trace.TraceError(message);
        }
    }
}
