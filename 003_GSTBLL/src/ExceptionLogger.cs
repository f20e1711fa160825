using System;
using System.Windows.Forms;

namespace GSTBLL
{
    /// <summary>Records an error of a business call in the trace and shows it to the user.</summary>
    public static class ExceptionLogger
    {
        public static DialogResult LogError(bll_UtilFunction owner, Exception ex, string caption)
        {
            Diagnostics.Write(owner.GetType().Name + " " + caption + ": " + Instdebug.Exception_Header(ex));
            return owner.ShowMessageError(ex, caption);
        }
    }
}
