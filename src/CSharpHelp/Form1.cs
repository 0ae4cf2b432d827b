/*
 * Runs a fixed-size dialog that opens an HTML Help file in several ways. Main starts the form, and
 * the constructor builds the controls before it fills the help-file box with "help.chm". The TOC,
 * Index, Search, topic, keyword and A-Link buttons each read the help-file box when clicked. They
 * pass it, with their own text box value where they have one, to Help.ShowHelp under a chosen
 * HelpNavigator. The context ID button instead parses its text to uint and calls
 * HtmlHelp.DisplayContextHelp. A HelpProvider separately attaches F1 and help-button help to four
 * text boxes from its own fixed file name.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using Daltebex;

namespace CSharpHelp
{
	/// <summary>
	/// Form1 demonstrates the use of the HtmlHelp class by providing buttons to
	/// display TOC, Index, and Search tabs. It also has buttons to display a
	/// Help topic by topic page and by keyword lookup.
	/// </summary>
	public class Form1 : System.Windows.Forms.Form
	{
		private System.Windows.Forms.Button buttonOK;
		/// <summary>
		/// Serves help for textBox1 to textBox4 from the file name set in InitializeComponent, not
		/// from textBoxHelpFile, so editing that box does not change what F1 shows for them.
		/// </summary>
		private System.Windows.Forms.HelpProvider helpProvider1;
		private System.Windows.Forms.TextBox textBox1;
		private System.Windows.Forms.TextBox textBox2;
		private System.Windows.Forms.TextBox textBox3;
		private System.Windows.Forms.TextBox textBox4;
		private System.Windows.Forms.Button buttonShowToc;
		private System.Windows.Forms.Button buttonShowIndex;
		private System.Windows.Forms.Button buttonShowSearch;
		private System.Windows.Forms.Label label1;
		private System.Windows.Forms.GroupBox groupBox1;
		private System.Windows.Forms.TextBox textBoxTopic;
		private System.Windows.Forms.Button buttonDisplayTopic;
		private System.Windows.Forms.GroupBox groupBox2;
		private System.Windows.Forms.TextBox textBoxKeyword;
		private System.Windows.Forms.GroupBox groupBox3;
		private System.Windows.Forms.TextBox textBoxALink;
		private System.Windows.Forms.GroupBox groupBoxContextID;
		private System.Windows.Forms.Button buttonDisplayKeyword;
		private System.Windows.Forms.Button buttonDisplayALink;
		private System.Windows.Forms.Button buttonDisplayContextID;
		/// <summary>
		/// Every button handler reads this box afresh, so an edited path applies from the next
		/// click on.
		/// </summary>
		private System.Windows.Forms.TextBox textBoxHelpFile;
		private System.Windows.Forms.TextBox textBoxContextID;
		/// <summary>
		/// Stays null in this class, so Dispose finds nothing extra to release here.
		/// </summary>
		private System.ComponentModel.Container components;

		/// <summary>
		/// Default contructor - sets up the initial values and window
		/// components.
		/// </summary>
		public Form1()
		{
			this.components = null;
			InitializeComponent();
			// Must come after InitializeComponent, which creates this box and sets its text to
			// empty; placed earlier, the field would still be null.
			textBoxHelpFile.Text = "help.chm";
		}

		/// <summary>
		/// Disposes the Form1 object.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if (disposing)
			{
				if (components != null)
				{
					components.Dispose();
				}
			}
			base.Dispose(disposing);
		}

		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(Form1));
			this.buttonOK = new Button();
			this.helpProvider1 = new HelpProvider();
			this.textBox1 = new TextBox();
			this.textBox2 = new TextBox();
			this.textBox3 = new TextBox();
			this.textBox4 = new TextBox();
			this.buttonShowToc = new Button();
			this.buttonShowIndex = new Button();
			this.buttonShowSearch = new Button();
			this.textBoxHelpFile = new TextBox();
			this.label1 = new Label();
			this.groupBox1 = new GroupBox();
			this.textBoxTopic = new TextBox();
			this.buttonDisplayTopic = new Button();
			this.groupBox2 = new GroupBox();
			this.textBoxKeyword = new TextBox();
			this.buttonDisplayKeyword = new Button();
			this.groupBox3 = new GroupBox();
			this.textBoxALink = new TextBox();
			this.buttonDisplayALink = new Button();
			this.groupBoxContextID = new GroupBox();
			this.textBoxContextID = new TextBox();
			this.buttonDisplayContextID = new Button();
			this.groupBox1.SuspendLayout();
			this.groupBox2.SuspendLayout();
			this.groupBox3.SuspendLayout();
			this.groupBoxContextID.SuspendLayout();
			base.SuspendLayout();
			this.buttonOK.Location = new Point(312, 408);
			this.buttonOK.Name = "buttonOK";
			this.buttonOK.TabIndex = 0;
			this.buttonOK.Text = "OK";
			this.buttonOK.Click += new EventHandler(buttonOK_Click);
			this.helpProvider1.HelpNamespace = "help.chm";
			this.helpProvider1.SetHelpKeyword(this.textBox1, "");
			this.helpProvider1.SetHelpString(this.textBox1, "Some text embedded in the form...");
			this.textBox1.Location = new Point(8, 320);
			this.textBox1.Name = "textBox1";
			this.helpProvider1.SetShowHelp(this.textBox1, true);
			this.textBox1.Size = new Size(152, 20);
			this.textBox1.TabIndex = 1;
			this.textBox1.Text = "Help text in form";
			this.helpProvider1.SetHelpKeyword(this.textBox2, "keyword1");
			this.helpProvider1.SetHelpNavigator(this.textBox2, HelpNavigator.KeywordIndex);
			this.textBox2.Location = new Point(8, 352);
			this.textBox2.Name = "textBox2";
			this.helpProvider1.SetShowHelp(this.textBox2, true);
			this.textBox2.Size = new Size(152, 20);
			this.textBox2.TabIndex = 1;
			this.textBox2.Text = "Help topic from keyword link";
			this.helpProvider1.SetHelpKeyword(this.textBox3, "alink1");
			this.textBox3.Location = new Point(8, 384);
			this.textBox3.Name = "textBox3";
			this.helpProvider1.SetShowHelp(this.textBox3, true);
			this.textBox3.Size = new Size(152, 20);
			this.textBox3.TabIndex = 1;
			this.textBox3.Text = "Help topic from associative link";
			this.helpProvider1.SetHelpKeyword(this.textBox4, @"/html/topic1.html");
			this.helpProvider1.SetHelpNavigator(this.textBox4, HelpNavigator.Topic);
			this.textBox4.Location = new Point(8, 416);
			this.textBox4.Name = "textBox4";
			this.helpProvider1.SetShowHelp(this.textBox4, true);
			this.textBox4.Size = new Size(152, 20);
			this.textBox4.TabIndex = 1;
			this.textBox4.Text = "Help topic from a filename";
			this.helpProvider1.SetHelpKeyword(this.buttonShowToc, "");
			this.buttonShowToc.Location = new Point(8, 56);
			this.buttonShowToc.Name = "buttonShowToc";
			this.buttonShowToc.Size = new Size(88, 23);
			this.buttonShowToc.TabIndex = 2;
			this.buttonShowToc.Text = "Show &TOC";
			this.buttonShowToc.Click += new EventHandler(buttonShowToc_Click);
			this.helpProvider1.SetHelpKeyword(this.buttonShowIndex, "");
			this.buttonShowIndex.Location = new Point(104, 56);
			this.buttonShowIndex.Name = "buttonShowIndex";
			this.buttonShowIndex.Size = new Size(88, 23);
			this.buttonShowIndex.TabIndex = 2;
			this.buttonShowIndex.Text = "Show &Index";
			this.buttonShowIndex.Click += new EventHandler(buttonShowIndex_Click);
			this.helpProvider1.SetHelpKeyword(this.buttonShowSearch, "");
			this.buttonShowSearch.Location = new Point(200, 56);
			this.buttonShowSearch.Name = "buttonShowSearch";
			this.buttonShowSearch.Size = new Size(88, 23);
			this.buttonShowSearch.TabIndex = 2;
			this.buttonShowSearch.Text = "Show &Search";
			this.buttonShowSearch.Click += new EventHandler(buttonShowSearch_Click);
			this.textBoxHelpFile.Location = new Point(8, 24);
			this.textBoxHelpFile.Name = "textBoxHelpFile";
			this.textBoxHelpFile.Size = new Size(384, 20);
			this.textBoxHelpFile.TabIndex = 3;
			this.textBoxHelpFile.Text = "";
			this.label1.Location = new Point(8, 8);
			this.label1.Name = "label1";
			this.label1.Size = new Size(100, 16);
			this.label1.TabIndex = 4;
			this.label1.Text = "&HTML Help file:";
			this.groupBox1.Controls.Add(this.textBoxTopic);
			this.groupBox1.Controls.Add(this.buttonDisplayTopic);
			this.groupBox1.Location = new Point(8, 88);
			this.groupBox1.Name = "groupBox1";
			this.groupBox1.Size = new Size(384, 48);
			this.groupBox1.TabIndex = 5;
			this.groupBox1.TabStop = false;
			this.groupBox1.Text = "Display help by topic page";
			this.textBoxTopic.Location = new Point(8, 16);
			this.textBoxTopic.Name = "textBoxTopic";
			this.textBoxTopic.Size = new Size(280, 20);
			this.textBoxTopic.TabIndex = 6;
			this.textBoxTopic.Text = @"html/topic1.html";
			this.buttonDisplayTopic.Location = new Point(296, 16);
			this.buttonDisplayTopic.Name = "buttonDisplayTopic";
			this.buttonDisplayTopic.TabIndex = 6;
			this.buttonDisplayTopic.Text = "Display";
			this.buttonDisplayTopic.Click += new EventHandler(buttonDisplayTopic_Click);
			this.groupBox2.Controls.Add(this.textBoxKeyword);
			this.groupBox2.Controls.Add(this.buttonDisplayKeyword);
			this.groupBox2.Location = new Point(8, 144);
			this.groupBox2.Name = "groupBox2";
			this.groupBox2.Size = new Size(384, 48);
			this.groupBox2.TabIndex = 5;
			this.groupBox2.TabStop = false;
			this.groupBox2.Text = "Display help by keyword";
			this.textBoxKeyword.Location = new Point(8, 16);
			this.textBoxKeyword.Name = "textBoxKeyword";
			this.textBoxKeyword.Size = new Size(280, 20);
			this.textBoxKeyword.TabIndex = 6;
			this.textBoxKeyword.Text = "keyword1";
			this.buttonDisplayKeyword.Location = new Point(296, 16);
			this.buttonDisplayKeyword.Name = "buttonDisplayKeyword";
			this.buttonDisplayKeyword.TabIndex = 6;
			this.buttonDisplayKeyword.Text = "Display";
			this.buttonDisplayKeyword.Click += new EventHandler(buttonDisplayKeyword_Click);
			this.groupBox3.Controls.Add(this.textBoxALink);
			this.groupBox3.Controls.Add(this.buttonDisplayALink);
			this.groupBox3.Location = new Point(8, 200);
			this.groupBox3.Name = "groupBox3";
			this.groupBox3.Size = new Size(384, 48);
			this.groupBox3.TabIndex = 5;
			this.groupBox3.TabStop = false;
			this.groupBox3.Text = "Display help by A-Link";
			this.textBoxALink.Location = new Point(8, 16);
			this.textBoxALink.Name = "textBoxALink";
			this.textBoxALink.Size = new Size(280, 20);
			this.textBoxALink.TabIndex = 6;
			this.textBoxALink.Text = "alink1";
			this.buttonDisplayALink.Location = new Point(296, 16);
			this.buttonDisplayALink.Name = "buttonDisplayALink";
			this.buttonDisplayALink.TabIndex = 6;
			this.buttonDisplayALink.Text = "Display";
			this.buttonDisplayALink.Click += new EventHandler(buttonDisplayALink_Click);
			this.groupBoxContextID.Controls.Add(this.textBoxContextID);
			this.groupBoxContextID.Controls.Add(this.buttonDisplayContextID);
			this.groupBoxContextID.Location = new Point(8, 256);
			this.groupBoxContextID.Name = "groupBoxContextID";
			this.groupBoxContextID.Size = new Size(384, 48);
			this.groupBoxContextID.TabIndex = 5;
			this.groupBoxContextID.TabStop = false;
			this.groupBoxContextID.Text = "Display help by context ID";
			this.textBoxContextID.Location = new Point(8, 16);
			this.textBoxContextID.Name = "textBoxContextID";
			this.textBoxContextID.Size = new Size(280, 20);
			this.textBoxContextID.TabIndex = 6;
			this.textBoxContextID.Text = "1234";
			this.buttonDisplayContextID.Location = new Point(296, 16);
			this.buttonDisplayContextID.Name = "buttonDisplayContextID";
			this.buttonDisplayContextID.TabIndex = 6;
			this.buttonDisplayContextID.Text = "Display";
			this.buttonDisplayContextID.Click += new EventHandler(buttonDisplayContextID_Click);
			this.AutoScaleBaseSize = new Size(5, 13);
			this.ClientSize = new Size(400, 446);
			base.Controls.Add(this.groupBox1);
			base.Controls.Add(this.label1);
			base.Controls.Add(this.textBoxHelpFile);
			base.Controls.Add(this.textBox1);
			base.Controls.Add(this.textBox2);
			base.Controls.Add(this.textBox3);
			base.Controls.Add(this.textBox4);
			base.Controls.Add(this.buttonShowToc);
			base.Controls.Add(this.buttonOK);
			base.Controls.Add(this.buttonShowIndex);
			base.Controls.Add(this.buttonShowSearch);
			base.Controls.Add(this.groupBox2);
			base.Controls.Add(this.groupBox3);
			base.Controls.Add(this.groupBoxContextID);
			base.FormBorderStyle = FormBorderStyle.FixedDialog;
			base.HelpButton = true;
			base.MaximizeBox = false;
			base.MinimizeBox = false;
			base.Name = "Form1";
			this.Text = "HTML Help Example";
			this.groupBox1.ResumeLayout(false);
			this.groupBox2.ResumeLayout(false);
			this.groupBox3.ResumeLayout(false);
			this.groupBoxContextID.ResumeLayout(false);
			base.ResumeLayout(false);
		}

		/// <summary>
		/// The main entry point for the application.
		/// </summary>
		[STAThread]
		static void Main() 
		{
			// Blocks until the form closes or the OK button calls Application.Exit.
			Application.Run(new Form1());
		}

		/// <summary>
		/// OK button handler - close the application.
		/// </summary>
		private void buttonOK_Click(object sender, EventArgs e)
		{
			Application.Exit();
		}

		/// <summary>
		/// Show TOC button handler - Display the HTML Help TOC tab.
		/// </summary>
		private void buttonShowToc_Click(object sender, System.EventArgs e)
		{
			string helpFile = textBoxHelpFile.Text;
			Help.ShowHelp(this, helpFile, HelpNavigator.TableOfContents);
		}

		/// <summary>
		/// Show Index button handler - Display the HTML Help Index tab.
		/// </summary>
		private void buttonShowIndex_Click(object sender, System.EventArgs e)
		{
			string helpFile = textBoxHelpFile.Text;
			// Index opens the Index tab, and no parameter is passed.
			Help.ShowHelp(this, helpFile, HelpNavigator.Index);
		}

		/// <summary>
		/// Show Search button handler - Display the HTML Help Search tab.
		/// </summary>
		private void buttonShowSearch_Click(object sender, System.EventArgs e)
		{
			string helpFile = textBoxHelpFile.Text;
			// Find opens the Search tab through the overload that takes a parameter, and passes an
			// empty string as that parameter.
			Help.ShowHelp(this, helpFile, HelpNavigator.Find, "");
		}

		/// <summary>
		/// Display Topic button handler - Display the topic page entered by
		/// the user.
		/// </summary>
		private void buttonDisplayTopic_Click(object sender, System.EventArgs e)
		{
			string helpFile = textBoxHelpFile.Text;
			// The topic text names a page inside the help file, such as the default
			// html/topic1.html.
			Help.ShowHelp(this, helpFile, HelpNavigator.Topic, textBoxTopic.Text);
		}

		/// <summary>
		/// Keyword lookup button handler - Displays the first topic in the
		/// Help file matching the keyword supplied by the user.
		/// </summary>
		private void buttonDisplayKeyword_Click(object sender, System.EventArgs e)
		{
			string helpFile = textBoxHelpFile.Text;
			string keywords = textBoxKeyword.Text;
			// KeywordIndex looks the text up in the file's keyword index; the default text is
			// keyword1.
			Help.ShowHelp(this, helpFile, HelpNavigator.KeywordIndex, keywords);
		}

		/// <summary>
		/// Associative link button handler - Displays the topic in the help
		/// file identified by the associative link.
		/// </summary>
		private void buttonDisplayALink_Click(object sender, System.EventArgs e)
		{
			string helpFile = textBoxHelpFile.Text;
			string keywords = textBoxALink.Text;
			// AssociateIndex looks the text up as an associative link; the default text is alink1.
			Help.ShowHelp(this, helpFile, HelpNavigator.AssociateIndex, keywords);
		}

		/// <summary>
		/// Context ID button handler - Displays the context-sensitive topic
		/// identified by the topic ID.
		/// </summary>
		private void buttonDisplayContextID_Click(object sender, System.EventArgs e)
		{
			string helpFile = textBoxHelpFile.Text;
			// uint.TryParse refuses empty or non-numeric text, negative values and values above
			// 4294967295; the dialog then says so and shows no help. The default "1234" becomes 1234.
			uint topicID;
			if (!uint.TryParse(textBoxContextID.Text, out topicID))
			{
				MessageBox.Show(this, "The context ID must be a whole number from 0 to 4294967295.", Text);
				return;
			}
			// With a null parent, DisplayContextHelp creates a new Control and uses its handle as
			// owner instead of this form's handle. It then sends HH_HELP_CONTEXT with topicID, for
			// example 1234.
			Daltebex.HtmlHelp.DisplayContextHelp(null, helpFile, topicID);
		}
	}
}
