/*
 * Drives the help dialog and the Daltebex.HtmlHelp wrapper, then checks the lines the help control
 * wrote to a fresh temporary log. Each fact first points HHCTRL_LOG at a new file through NewLog,
 * so the log is set before any call runs. ClickContextID fills the text box, clicks the button and
 * returns the log text.
 */
using System;
using System.IO;
using System.Windows.Forms;
using Xunit;

namespace CSharpHelpTests
{
	/// <summary>
	/// Runs the dialog and its wrapper against the hhctrl.ocx stand-in, which appends a line a
	/// call to the file that HHCTRL_LOG names.
	/// </summary>
	public class Form1Tests
	{
		private static string NewLog()
		{
			// GetTempFileName creates an empty file, so a fact whose call writes nothing reads
			// back an empty string instead of failing on a missing file.
			string log = Path.GetTempFileName();
			Environment.SetEnvironmentVariable("HHCTRL_LOG", log);
			return log;
		}

		/// <summary>
		/// Caption of the last message box that the click raised, which a timer closes.
		/// </summary>
		private static string message;

		private static string ClickContextID(string text)
		{
			string log = NewLog();
			// Cleared so that a caption left over from an earlier fact cannot pass the check in
			// the no-number case.
			message = null;
			using (var form = new CSharpHelp.Form1())
			using (var timer = new Timer { Interval = 100, Enabled = true })
			{
				// Every 100 ms, records the caption of the first open form other than the dialog
				// and closes it.
				timer.Tick += (sender, e) =>
				{
					foreach (Form open in Application.OpenForms)
						if (open != form) { message = open.Text; open.Close(); return; }
				};
				form.Show();
				form.Controls.Find("textBoxContextID", true)[0].Text = text;
				((Button)form.Controls.Find("buttonDisplayContextID", true)[0]).PerformClick();
			}
			// Read after the form and timer are disposed, so every call made by the click is
			// already in the log.
			return File.ReadAllText(log);
		}

		[Fact]
		public void DisplayContextIDShowsTheTopicOfTheNumber()
		{
			Assert.Equal("HtmlHelp help.chm 15 1234\n", ClickContextID("1234"));
		}

		[Fact]
		public void DisplayContextIDReportsTextThatIsNoNumber()
		{
			Assert.Equal("", ClickContextID("abc"));
			Assert.Equal("HTML Help Example", message);
		}

		[Fact]
		public void EachWrapperCallReachesTheControlWithItsCommandAndParameter()
		{
			string log = NewLog();
			Daltebex.HtmlHelp.DisplayTocTab(null, "help.chm");
			Daltebex.HtmlHelp.DisplayIndexTab(null, "help.chm");
			Daltebex.HtmlHelp.DisplaySearchTab(null, "help.chm");
			Daltebex.HtmlHelp.DisplayTopic(null, "help.chm", "html/topic1.html");
			Daltebex.HtmlHelp.LookupKeyword(null, "help.chm", "keyword1");
			Daltebex.HtmlHelp.LookupALink(null, "help.chm", "alink1");
			Daltebex.HtmlHelp.DisplayContextHelp(null, "help.chm", 42);
			Daltebex.HtmlHelp.Sync();
			Daltebex.HtmlHelp.CloseAll();
			// A call with no file name logs (null) in its place. The search tab call logs (null)
			// as its parameter, where the other two tab calls log 0.
			Assert.Equal(new[] {
				"HtmlHelp help.chm 1 0",
				"HtmlHelp help.chm 2 0",
				"HtmlHelp help.chm 3 (null)",
				"HtmlHelp help.chm 0 html/topic1.html",
				"HtmlHelp help.chm 13 keyword1",
				"HtmlHelp help.chm 19 alink1",
				"HtmlHelp help.chm 15 42",
				"HtmlHelp (null) 9 0",
				"HtmlHelp (null) 18 0" }, File.ReadAllLines(log));
		}
	}
}
