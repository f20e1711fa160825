/*
 * Five names for one dialog: each hands the error and caption to the owner's ShowMessageError and
 * returns the button the user chose, so the caller can branch on it.
 */
using System;
using System.Windows.Forms;

namespace GSTBLL
{
    /// <summary>Shows an error of a business call to the user.</summary>
    public static class ExceptionDialog
    {
        /// <summary>
        /// The owner is used directly, so a null owner throws NullReferenceException here instead
        /// of showing a dialog.
        /// </summary>
        public static DialogResult DisplayErrorMessage(bll_UtilFunction owner, Exception ex, string caption) { return owner.ShowMessageError(ex, caption); }
        public static DialogResult ShowErrorOccured(bll_UtilFunction owner, Exception ex, string caption) { return owner.ShowMessageError(ex, caption); }
        public static DialogResult ShowException(bll_UtilFunction owner, Exception ex, string caption) { return owner.ShowMessageError(ex, caption); }
        public static DialogResult HandleRuntimeErrors(bll_UtilFunction owner, Exception ex, string caption) { return owner.ShowMessageError(ex, caption); }
        public static DialogResult ExceptionThrow(bll_UtilFunction owner, Exception ex, string caption) { return owner.ShowMessageError(ex, caption); }
    }
}
