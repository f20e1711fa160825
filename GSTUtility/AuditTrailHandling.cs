using System.Diagnostics;

namespace GSTUtility
{
    /// <summary>Writes which class and method ran to the trace log.</summary>
    public static class AuditTrailHandling
    {
        public static void AuditTrail_Function(string className, string methodName)
        {
            Trace.WriteLine(className + ": " + methodName);
        }
    }
}
