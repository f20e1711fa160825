namespace GSTBLL
{
    /// <summary>The dialog answers the business classes compare with, numbered as System.Windows.Forms.DialogResult, to which they are cast.</summary>
    public enum enmDialogResult
    {
        NONE = 0,
        OK = 1,
        CANCEL = 2,
        ABORT = 3,
        RETRY = 4,
        IGNORE = 5,
        YES = 6,
        NO = 7
    }
}
