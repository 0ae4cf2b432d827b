using System;
using System.Windows.Forms;
using System.Runtime.InteropServices;

namespace Daltebex
{
	/// <summary>
	/// Provides simplified access to the native HTML Help functions in the
	/// hhctrl.ocx ActiveX control.
	/// </summary>
	public class HtmlHelp
	{
		/// <summary>
		/// Command codes for the third argument of the native HtmlHelp call. Only the number
		/// crosses into native code, so each value must equal the one hhctrl.ocx defines for that
		/// command.
		/// </summary>
		private const uint HH_DISPLAY_TOPIC = 0;
		private const uint HH_DISPLAY_TOC = 1;
		private const uint HH_DISPLAY_INDEX = 2;
		private const uint HH_DISPLAY_SEARCH = 3;
		private const uint HH_SYNC = 9;
		private const uint HH_KEYWORD_LOOKUP = 13;
		private const uint HH_HELP_CONTEXT = 15;
		private const uint HH_CLOSE_ALL = 18;
		private const uint HH_ALINK_LOOKUP = 19;

		/// <summary>
		/// Displays the HTML Help window with the Table of Contents (TOC) tab
		/// selected.
		/// </summary>
		/// <param name="parent">
		/// The parent Control of the HTML Help window.
		/// </param>
		/// <param name="helpFile">
		/// The HTML Help file (.chm) that the TOC is displayed from.
		/// </param>
		public static void DisplayTocTab(Control parent, string helpFile)
		{
			// With no parent, a fresh Control stands in. Reading its Handle below creates the
			// window whose handle is passed, so the Help window is owned by none of the caller's
			// forms.
			if (parent == null)
			{
				parent = new Control();
			}

			// HandleRef keeps the parent reachable until the native call returns, so its window
			// cannot be collected during the call. The TOC command takes no parameter, hence 0.
			SafeNativeMethods.HtmlHelp(new HandleRef(parent, parent.Handle), helpFile, HH_DISPLAY_TOC, 0);
		}

		/// <summary>
		/// Displays the HTML Help window with the Index tab selected.
		/// </summary>
		/// <param name="parent">
		/// The parent Control of the HTML Help window.
		/// </param>
		/// <param name="helpFile">
		/// The HTML Help file (.chm) that the Index is displayed from.
		/// </param>
		public static void DisplayIndexTab(Control parent, string helpFile)
		{
			if (parent == null)
			{
				parent = new Control();
			}

			SafeNativeMethods.HtmlHelp(new HandleRef(parent, parent.Handle), helpFile, HH_DISPLAY_INDEX, 0);
		}

		/// <summary>
		/// Displays the HTML Help window with the Search tab selected.
		/// </summary>
		/// <param name="parent">
		/// The parent Control of the HTML Help window.
		/// </param>
		/// <param name="helpFile">
		/// The HTML Help file (.chm) that the Search is displayed from.
		/// </param>
		public static void DisplaySearchTab(Control parent, string helpFile)
		{
			if (parent == null)
			{
				parent = new Control();
			}
		
			// Search takes a pointer to a query structure rather than 0. The defaults leave the
			// query text null and fExecute false, so the tab opens without running a search.
			SafeNativeMethods.QUERY query = new SafeNativeMethods.QUERY();
			SafeNativeMethods.HtmlHelp(new HandleRef(parent, parent.Handle), helpFile, HH_DISPLAY_SEARCH, query);
		}

		/// <summary>
		/// Displays a particular Help topic in the current Help viewer window.
		/// </summary>
		/// <param name="parent">
		/// The parent Control of the HTML Help window.
		/// </param>
		/// <param name="helpFile">
		/// The HTML Help file (.chm) that the Help topic is displayed from.
		/// </param>
		/// <param name="topic">
		/// Specifies the Help topic to be displayed.
		/// </param>
		public static void DisplayTopic(Control parent, string helpFile, string topic)
		{
			if (parent == null)
			{
				parent = new Control();
			}

			SafeNativeMethods.HtmlHelp(new HandleRef(parent, parent.Handle), helpFile, HH_DISPLAY_TOPIC, topic);
		}

		/// <summary>
		/// Searches the index of the specified Help file for the first index
		/// entry that contains the specified search keywords.
		/// </summary>
		/// <param name="parent">
		/// The parent Control of the HTML Help window.
		/// </param>
		/// <param name="helpFile">
		/// The HTML Help file (.chm) that the keyword lookup is performed on.
		/// </param>
		/// <param name="keywords">
		/// Keywords to use for the search lookup.
		/// </param>
		public static void LookupKeyword(Control parent, string helpFile, string keywords)
		{
			if (parent == null)
			{
				parent = new Control();
			}

			SafeNativeMethods.KEYWORD kwd = new SafeNativeMethods.KEYWORD();
			kwd.pszKeywords = keywords;
			// When no index entry matches, the Index tab is shown instead of an error message.
			kwd.fIndexOnFail = true;
			SafeNativeMethods.HtmlHelp(new HandleRef(parent, parent.Handle), helpFile, HH_KEYWORD_LOOKUP, kwd);
		}

		/// <summary>
		/// Jumps to a new topic in a different portion of the help file
		/// according to an associative link value.
		/// </summary>
		/// <param name="parent">
		/// The parent Control of the HTML Help window.
		/// </param>
		/// <param name="helpFile">
		/// The HTML Help file (.chm) that the keyword lookup is performed on.
		/// </param>
		/// <param name="keywords">
		/// An associative link to jump to.
		/// </param>
		public static void LookupALink(Control parent, string helpFile, string keywords)
		{
			if (parent == null)
			{
				parent = new Control();
			}

			// Unlike LookupKeyword, fIndexOnFail stays false here.
			SafeNativeMethods.ALINK alink = new SafeNativeMethods.ALINK();
			alink.pszKeywords = keywords;
			SafeNativeMethods.HtmlHelp(new HandleRef(parent, parent.Handle), helpFile, HH_ALINK_LOOKUP, alink);
		}
		
		/// <summary>
		/// Displays a particular Help topic in a separate window in addition
		/// to the current Help viewer window.
		/// </summary>
		/// <param name="parent">
		/// The parent Control of the HTML Help window.
		/// </param>
		/// <param name="helpFile">
		/// The HTML Help file (.chm) that the Help topic is displayed from.
		/// </param>
		/// <param name="topicId">
		/// Specifies the Help topic to be displayed.
		/// </param>
		public static void DisplayContextHelp(Control parent, string helpFile, uint topicId)
		{
			if (parent == null)
			{
				parent = new Control();
			}

			// The topic ID is passed as the command parameter with no range check, so any uint
			// value reaches the native call.
			SafeNativeMethods.HtmlHelp(new HandleRef(parent, parent.Handle), helpFile, HH_HELP_CONTEXT, topicId);
		}

		/// <summary>
		/// Causes HTML Help to re-sync the Table of Contents (TOC) to the
		/// currently displayed topic.
		/// </summary>
		public static void Sync()
		{
			// This command acts on Help windows that are already open, so no owner handle or file
			// name is passed.
			SafeNativeMethods.HtmlHelp(new HandleRef(null, IntPtr.Zero), null, HH_SYNC, 0);
		}

		/// <summary>
		/// Closes all open HTML Help windows.
		/// </summary>
		public static void CloseAll()
		{
			SafeNativeMethods.HtmlHelp(new HandleRef(null, IntPtr.Zero), null, HH_CLOSE_ALL, 0);
		}

		//
		// HTML Help wrapper code
		//

		internal class SafeNativeMethods
		{
			/// <summary>
			/// CharSet.Auto binds the wide-character export on NT-based Windows and marshals
			/// strings as UTF-16. The overloads differ only in the fourth argument, which the
			/// native side reads according to the command code. Each command must therefore go
			/// through the overload that matches it.
			/// </summary>
			[DllImport("hhctrl.ocx", CharSet = CharSet.Auto)]
			public static extern int HtmlHelp(HandleRef hwnd, string helpFile, uint command, uint param);

			[DllImport("hhctrl.ocx", CharSet = CharSet.Auto)]
			public static extern int HtmlHelp(HandleRef hwnd, string helpFile, uint command, string param);

			[DllImport("hhctrl.ocx", CharSet = CharSet.Auto)]
			public static extern int HtmlHelp(HandleRef hwnd, string helpFile, uint command, QUERY query);

			[DllImport("hhctrl.ocx", CharSet = CharSet.Auto)]
			public static extern int HtmlHelp(HandleRef hwnd, string helpFile, uint command, KEYWORD keyword);

			[DllImport("hhctrl.ocx", CharSet = CharSet.Auto)]
			public static extern int HtmlHelp(HandleRef hwnd, string helpFile, uint command, ALINK alink);

			[DllImport("hhctrl.ocx", CharSet = CharSet.Auto)]
			public static extern int HtmlHelp(HandleRef hwnd, string helpFile, uint command, POPUP popup);

			/// <summary>
			/// The field order gives the same layout as the Win32 POINT embedded in POPUP.
			/// </summary>
			public struct POINT
			{
				public POINT (int x, int y)
				{ this.x = x; this.y = y; }

				public int x;
				public int y;
			}

			public struct RECT
			{
				public RECT (int left, int top, int right, int bottom)
				{
					this.left = left;
					this.top = top;
					this.right = right;
					this.bottom = bottom;
				}

				public int left;
				public int top;
				public int right;
				public int bottom;
			}

			/// <summary>
			/// Declared as a class so it marshals as a pointer to the structure. Field order and
			/// types must match the native layout, and each bool marshals as a 4-byte BOOL.
			/// </summary>
			[StructLayout(LayoutKind.Sequential, CharSet=CharSet.Auto)]
			public class QUERY
			{
				public int cbStruct;
				public bool fUniCodeStrings;
				public string pszSearchQuery;
				public int iProximity;
				public bool fStemmedSearch;
				public bool fTitleOnly;
				public bool fExecute;
				public string pszWindow;

				public QUERY()
				{
					// cbStruct carries the unmanaged size, padding included, so the native side
					// can tell which structure it received.
					this.cbStruct = Marshal.SizeOf(typeof (QUERY));
					// Tells the native side the string fields are UTF-16, which is how
					// CharSet.Auto marshals them on NT-based Windows.
					this.fUniCodeStrings = true;
				}
			}

			[StructLayout(LayoutKind.Sequential, CharSet=CharSet.Auto)]
			public class KEYWORD
			{
				public int cbStruct;
				public bool fReserved;
				public string pszKeywords;
				public string pszUrl;
				public string pszMsgText;
				public string pszMsgTitle;
				public string pszWindow;
				public bool fIndexOnFail;

				public KEYWORD()
				{
					this.cbStruct = Marshal.SizeOf(typeof (KEYWORD));
				}
			}

			/// <summary>
			/// Same fields in the same order as KEYWORD.
			/// </summary>
			[StructLayout(LayoutKind.Sequential, CharSet=CharSet.Auto)]
			public class ALINK
			{
				public int cbStruct;
				public bool fReserved;
				public string pszKeywords;
				public string pszUrl;
				public string pszMsgText;
				public string pszMsgTitle;
				public string pszWindow;
				public bool fIndexOnFail;

				public ALINK()
				{
					this.cbStruct = Marshal.SizeOf(typeof (ALINK));
				}
			}

			/// <summary>
			/// hinst is pointer-sized, so the structure is larger in a 64-bit process than in a
			/// 32-bit one. SizeOf in the constructor follows that difference.
			/// </summary>
			[StructLayout(LayoutKind.Sequential, CharSet=CharSet.Auto)]
			public class POPUP
			{
				public int cbStruct;
				public IntPtr hinst;
				public uint idString;
				public string pszText;
				public POINT pt;
				public int clrForeground;
				public int clrBackground;
				public RECT rcMargins;
				public string pszFont;

				public POPUP()
				{
					this.cbStruct = Marshal.SizeOf(typeof(POPUP));
				}
			}
		}
	}
}
