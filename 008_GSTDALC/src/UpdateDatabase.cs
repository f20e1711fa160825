/*
 * Keeps a disposal flag and clears all connection pools on the first Dispose, through
 * Support.ConnectionPoolCleaner. Later Dispose calls only set the flag again, and IsDisposed
 * reports whether disposal has happened.
 */
using System;
using System.Data.SqlClient;
using System.Windows.Forms;

namespace GSTDALC
{
    [Serializable]
    internal sealed class UpdateDatabase : IDisposable
    {
        WebtelException.WebtelException webex;
        string strSQL = null;
        #region IDisposable Support
        private bool disposedValue = false;

        /// <summary>
        /// strSQL is reset even when disposing is false, but pool clearing runs only for an
        /// explicit Dispose.
        /// </summary>
        protected void DisposeCore(bool disposing)
        {
            if (!disposedValue)
            {
                if (disposing)
                {
                    Support.ConnectionPoolCleaner.ClearAllPools();
                }
                strSQL = null;
            }
            this.disposedValue = true;
        }
        public void Dispose()
        {
            this.DisposeCore(true);
            GC.SuppressFinalize(this);
        }
        #endregion   
        public bool IsDisposed()
        {
            return disposedValue;
        }
    }
}
