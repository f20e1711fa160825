// Stand-in for the Windows scripting runtime's FileSystemObject (COM; not on this machine), with the
// one member GST_WgstOrg_DALC calls. Internal, so it does not clash with the program's own
// Scripting.FileSystemObject in WGSTSRV.
namespace Scripting
{
    internal enum SpecialFolderConst
    {
        WindowsFolder = 0,
        SystemFolder = 1,
        TemporaryFolder = 2
    }

    internal sealed class FileSystemObject
    {
        /// <summary>The folder's path on this machine.</summary>
        public object GetSpecialFolder(SpecialFolderConst folder)
        {
            switch (folder)
            {
                case SpecialFolderConst.TemporaryFolder:
                    return System.IO.Path.GetTempPath();
                case SpecialFolderConst.SystemFolder:
                    return System.Environment.SystemDirectory;
                default:
                    return System.Environment.GetFolderPath(System.Environment.SpecialFolder.Windows);
            }
        }
    }
}
