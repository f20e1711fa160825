using System;

namespace GSTBLL
{
	/// <summary>
	/// Describes exceptions for the messages of the business classes, and records a failure in
	/// the exception carrier handed back to the caller instead of throwing it.
	/// </summary>
	public static class Instdebug
	{
		/// <summary>The exception's type and message, then those of each inner exception.</summary>
		public static string Exception_Header(Exception ex)
		{
			if (ex == null)
				return "";
			string header = ex.GetType().FullName + ": " + ex.Message;
			for (Exception inner = ex.InnerException; inner != null; inner = inner.InnerException)
				header += Environment.NewLine + inner.GetType().FullName + ": " + inner.Message;
			return header;
		}

		public static void pgm_throw(WebtelException.WebtelException webex, string message)
		{
			Diagnostics.Write(message);
			if (webex != null)
				webex.AddDetailException(message);
		}
	}
}
