/*
 * Declares entry points into the Windows user32 library for finding, enumerating, inspecting and
 * activating windows, with every window handle passed as a plain int. All members are static. The
 * class holds no state beyond its public static int fields. EnumWindows drives enumeration by
 * calling back into a WindowEnumProc delegate that the caller supplies.
 */
using System.Text;

namespace Support
{
	internal sealed class NativeMethods
	{
		[System.Runtime.InteropServices.DllImport("user32.dll", EntryPoint = "FindWindow")]
		public static extern int FindWindow(string lpClassName, string lpWindowName);

		[System.Runtime.InteropServices.DllImport("user32.dll", EntryPoint = "SendMessage")]
		public static extern int SendMessage(int hWnd, uint msg, int wParam, int lParam);

		[System.Runtime.InteropServices.DllImport("user32.dll", EntryPoint = "SetForegroundWindow")]
		public static extern int SetForegroundWindow(int hWnd);

		/// <summary>
		/// The callback runs once per top-level window and receives lParam unchanged. Returning
		/// zero from it stops the enumeration early. The delegate instance must stay referenced
		/// until the call returns.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("user32", EntryPoint = "EnumWindows")]
		public static extern int EnumWindows(NativeMethods.WindowEnumProc callback, int lParam);

		/// <summary>
		/// At most maxCount characters, including the terminator, are written into the builder, so
		/// its capacity should be at least maxCount.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("User32.Dll", EntryPoint = "GetWindowText")]
		public static extern void GetWindowText(int hWnd, StringBuilder text, int maxCount);

		[System.Runtime.InteropServices.DllImport("user32", EntryPoint = "GetWindowLongA")]
		public static extern int GetWindowLongA(int hWnd, int index);

		[System.Runtime.InteropServices.DllImport("user32", EntryPoint = "GetParent")]
		public static extern int GetParent(int hWnd);

		[System.Runtime.InteropServices.DllImport("user32", EntryPoint = "GetWindow")]
		public static extern int GetWindow(int hWnd, int relation);

		[System.Runtime.InteropServices.DllImport("user32", EntryPoint = "IsWindowVisible")]
		public static extern int IsWindowVisible(int hWnd);

		[System.Runtime.InteropServices.DllImport("user32", EntryPoint = "GetDesktopWindow")]
		public static extern int GetDesktopWindow();

		public NativeMethods()
		{
		}

		public static int WindowRelationFirst;

		public static int WindowRelationLast;

		public static int WindowRelationChild;

		public static int ShowNormal;

		public static int ShowMinimized;

		public static int ShowMaximized;

		public static int ShowHidden;

		public static int ShowRestored;

		public delegate int WindowEnumProc(int hWnd, int lParam);
	}
}
