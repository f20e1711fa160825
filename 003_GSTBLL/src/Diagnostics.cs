using System;

namespace GSTBLL
{
	/// <summary>
	/// The business layer's error trace: lines go to System.Diagnostics.Trace, and Close flushes
	/// and closes its listeners when the application ends or a business object is disposed.
	/// </summary>
	public static class Diagnostics
	{
		public static void Write(string message)
		{
			System.Diagnostics.Trace.WriteLine(DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") + " " + message);
		}

		public static void Close()
		{
			System.Diagnostics.Trace.Flush();
			System.Diagnostics.Trace.Close();
		}
	}
}
