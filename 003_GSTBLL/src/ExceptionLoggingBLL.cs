using System;

namespace GSTBLL
{
    /// <summary>Writes a caught error to the business layer's trace.</summary>
    public class ExceptionLoggingBLL
    {
        public void ExceptionLog(Exception ex) { Diagnostics.Write(ex.ToString()); }
    }
}
