Namespace HtmlHelp
Partial Class Form1
    Inherits System.Windows.Forms.Form

    ' Clean up any resources being used.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub 'Dispose

    Friend WithEvents helpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents textBox1 As System.Windows.Forms.TextBox
    Friend WithEvents textBox2 As System.Windows.Forms.TextBox
    Friend WithEvents textBox3 As System.Windows.Forms.TextBox
    Friend WithEvents textBox4 As System.Windows.Forms.TextBox
    Friend WithEvents buttonShowToc As System.Windows.Forms.Button
    Friend WithEvents buttonShowIndex As System.Windows.Forms.Button
    Friend WithEvents buttonShowSearch As System.Windows.Forms.Button
    Friend WithEvents groupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents textBoxTopic As System.Windows.Forms.TextBox
    Friend WithEvents buttonDisplayTopic As System.Windows.Forms.Button
    Friend WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents textBoxHelpFile As System.Windows.Forms.TextBox
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents groupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents textBoxKeyword As System.Windows.Forms.TextBox
    Friend WithEvents buttonDisplayKeyword As System.Windows.Forms.Button
    Friend WithEvents groupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents textBoxALink As System.Windows.Forms.TextBox
    Friend WithEvents buttonDisplayALink As System.Windows.Forms.Button
    Friend WithEvents groupBoxContextID As System.Windows.Forms.GroupBox
    Friend WithEvents textBoxContextID As System.Windows.Forms.TextBox
    Friend WithEvents buttonDisplayContextID As System.Windows.Forms.Button


Private components As System.ComponentModel.IContainer
        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
            Me.helpProvider1 = New System.Windows.Forms.HelpProvider
            Me.textBox1 = New System.Windows.Forms.TextBox
            Me.textBox2 = New System.Windows.Forms.TextBox
            Me.textBox3 = New System.Windows.Forms.TextBox
            Me.textBox4 = New System.Windows.Forms.TextBox
            Me.buttonShowToc = New System.Windows.Forms.Button
            Me.buttonShowIndex = New System.Windows.Forms.Button
            Me.buttonShowSearch = New System.Windows.Forms.Button
            Me.groupBox1 = New System.Windows.Forms.GroupBox
            Me.textBoxTopic = New System.Windows.Forms.TextBox
            Me.buttonDisplayTopic = New System.Windows.Forms.Button
            Me.label1 = New System.Windows.Forms.Label
            Me.textBoxHelpFile = New System.Windows.Forms.TextBox
            Me.buttonOK = New System.Windows.Forms.Button
            Me.groupBox2 = New System.Windows.Forms.GroupBox
            Me.textBoxKeyword = New System.Windows.Forms.TextBox
            Me.buttonDisplayKeyword = New System.Windows.Forms.Button
            Me.groupBox3 = New System.Windows.Forms.GroupBox
            Me.textBoxALink = New System.Windows.Forms.TextBox
            Me.buttonDisplayALink = New System.Windows.Forms.Button
            Me.groupBoxContextID = New System.Windows.Forms.GroupBox
            Me.textBoxContextID = New System.Windows.Forms.TextBox
            Me.buttonDisplayContextID = New System.Windows.Forms.Button
            Me.groupBox1.SuspendLayout()
            Me.groupBox2.SuspendLayout()
            Me.groupBox3.SuspendLayout()
            Me.groupBoxContextID.SuspendLayout()
            Me.SuspendLayout()
            '
            'helpProvider1
            '
            Me.helpProvider1.HelpNamespace = "help.chm"
            Me.helpProvider1.SetHelpKeyword(Me.textBox1, "")
            Me.helpProvider1.SetHelpString(Me.textBox1, "Some text embedded in the form...")
            Me.textBox1.Location = New System.Drawing.Point(8, 320)
            Me.textBox1.Name = "textBox1"
            Me.helpProvider1.SetShowHelp(Me.textBox1, True)
            Me.textBox1.Size = New System.Drawing.Size(152, 20)
            Me.textBox1.TabIndex = 9
            Me.textBox1.Text = "Help text in form"
            '
            'textBox2
            '
            Me.helpProvider1.SetHelpKeyword(Me.textBox2, "keyword1")
            Me.helpProvider1.SetHelpNavigator(Me.textBox2, System.Windows.Forms.HelpNavigator.KeywordIndex)
            Me.textBox2.Location = New System.Drawing.Point(8, 352)
            Me.textBox2.Name = "textBox2"
            Me.helpProvider1.SetShowHelp(Me.textBox2, True)
            Me.textBox2.Size = New System.Drawing.Size(152, 20)
            Me.textBox2.TabIndex = 10
            Me.textBox2.Text = "Help topic from keyword link"
            '
            'textBox3
            '
            Me.helpProvider1.SetHelpKeyword(Me.textBox3, "alink1")
            Me.textBox3.Location = New System.Drawing.Point(8, 384)
            Me.textBox3.Name = "textBox3"
            Me.helpProvider1.SetShowHelp(Me.textBox3, True)
            Me.textBox3.Size = New System.Drawing.Size(152, 20)
            Me.textBox3.TabIndex = 8
            Me.textBox3.Text = "Help topic from associative link"
            '
            'textBox4
            '
            Me.helpProvider1.SetHelpKeyword(Me.textBox4, "/html/topic1.html")
            Me.helpProvider1.SetHelpNavigator(Me.textBox4, System.Windows.Forms.HelpNavigator.Topic)
            Me.textBox4.Location = New System.Drawing.Point(8, 416)
            Me.textBox4.Name = "textBox4"
            Me.helpProvider1.SetShowHelp(Me.textBox4, True)
            Me.textBox4.Size = New System.Drawing.Size(152, 20)
            Me.textBox4.TabIndex = 7
            Me.textBox4.Text = "Help topic from a filename"
            '
            'buttonShowToc
            '
            Me.helpProvider1.SetHelpKeyword(Me.buttonShowToc, "")
            Me.buttonShowToc.Location = New System.Drawing.Point(8, 56)
            Me.buttonShowToc.Name = "buttonShowToc"
            Me.buttonShowToc.Size = New System.Drawing.Size(88, 23)
            Me.buttonShowToc.TabIndex = 12
            Me.buttonShowToc.Text = "Show &TOC"
            '
            'buttonShowIndex
            '
            Me.helpProvider1.SetHelpKeyword(Me.buttonShowIndex, "")
            Me.buttonShowIndex.Location = New System.Drawing.Point(104, 56)
            Me.buttonShowIndex.Name = "buttonShowIndex"
            Me.buttonShowIndex.Size = New System.Drawing.Size(88, 23)
            Me.buttonShowIndex.TabIndex = 13
            Me.buttonShowIndex.Text = "Show &Index"
            '
            'buttonShowSearch
            '
            Me.helpProvider1.SetHelpKeyword(Me.buttonShowSearch, "")
            Me.buttonShowSearch.Location = New System.Drawing.Point(200, 56)
            Me.buttonShowSearch.Name = "buttonShowSearch"
            Me.buttonShowSearch.Size = New System.Drawing.Size(88, 23)
            Me.buttonShowSearch.TabIndex = 11
            Me.buttonShowSearch.Text = "Show &Search"
            '
            'groupBox1
            '
            Me.groupBox1.Controls.Add(Me.textBoxTopic)
            Me.groupBox1.Controls.Add(Me.buttonDisplayTopic)
            Me.groupBox1.Location = New System.Drawing.Point(8, 88)
            Me.groupBox1.Name = "groupBox1"
            Me.groupBox1.Size = New System.Drawing.Size(384, 48)
            Me.groupBox1.TabIndex = 18
            Me.groupBox1.TabStop = False
            Me.groupBox1.Text = "Display help by topic page"
            '
            'textBoxTopic
            '
            Me.textBoxTopic.Location = New System.Drawing.Point(8, 16)
            Me.textBoxTopic.Name = "textBoxTopic"
            Me.textBoxTopic.Size = New System.Drawing.Size(280, 20)
            Me.textBoxTopic.TabIndex = 6
            Me.textBoxTopic.Text = "html/topic1.html"
            '
            'buttonDisplayTopic
            '
            Me.buttonDisplayTopic.Location = New System.Drawing.Point(296, 16)
            Me.buttonDisplayTopic.Name = "buttonDisplayTopic"
            Me.buttonDisplayTopic.TabIndex = 6
            Me.buttonDisplayTopic.Text = "Display"
            '
            'label1
            '
            Me.label1.Location = New System.Drawing.Point(8, 8)
            Me.label1.Name = "label1"
            Me.label1.Size = New System.Drawing.Size(100, 16)
            Me.label1.TabIndex = 15
            Me.label1.Text = "&HTML Help file:"
            '
            'textBoxHelpFile
            '
            Me.textBoxHelpFile.Location = New System.Drawing.Point(8, 24)
            Me.textBoxHelpFile.Name = "textBoxHelpFile"
            Me.textBoxHelpFile.Size = New System.Drawing.Size(384, 20)
            Me.textBoxHelpFile.TabIndex = 14
            Me.textBoxHelpFile.Text = ""
            '
            'buttonOK
            '
            Me.buttonOK.Location = New System.Drawing.Point(312, 408)
            Me.buttonOK.Name = "buttonOK"
            Me.buttonOK.TabIndex = 6
            Me.buttonOK.Text = "OK"
            '
            'groupBox2
            '
            Me.groupBox2.Controls.Add(Me.textBoxKeyword)
            Me.groupBox2.Controls.Add(Me.buttonDisplayKeyword)
            Me.groupBox2.Location = New System.Drawing.Point(8, 144)
            Me.groupBox2.Name = "groupBox2"
            Me.groupBox2.Size = New System.Drawing.Size(384, 48)
            Me.groupBox2.TabIndex = 19
            Me.groupBox2.TabStop = False
            Me.groupBox2.Text = "Display help by keyword"
            '
            'textBoxKeyword
            '
            Me.textBoxKeyword.Location = New System.Drawing.Point(8, 16)
            Me.textBoxKeyword.Name = "textBoxKeyword"
            Me.textBoxKeyword.Size = New System.Drawing.Size(280, 20)
            Me.textBoxKeyword.TabIndex = 6
            Me.textBoxKeyword.Text = "keyword1"
            '
            'buttonDisplayKeyword
            '
            Me.buttonDisplayKeyword.Location = New System.Drawing.Point(296, 16)
            Me.buttonDisplayKeyword.Name = "buttonDisplayKeyword"
            Me.buttonDisplayKeyword.TabIndex = 6
            Me.buttonDisplayKeyword.Text = "Display"
            '
            'groupBox3
            '
            Me.groupBox3.Controls.Add(Me.textBoxALink)
            Me.groupBox3.Controls.Add(Me.buttonDisplayALink)
            Me.groupBox3.Location = New System.Drawing.Point(8, 200)
            Me.groupBox3.Name = "groupBox3"
            Me.groupBox3.Size = New System.Drawing.Size(384, 48)
            Me.groupBox3.TabIndex = 16
            Me.groupBox3.TabStop = False
            Me.groupBox3.Text = "Display help by A-Link"
            '
            'textBoxALink
            '
            Me.textBoxALink.Location = New System.Drawing.Point(8, 16)
            Me.textBoxALink.Name = "textBoxALink"
            Me.textBoxALink.Size = New System.Drawing.Size(280, 20)
            Me.textBoxALink.TabIndex = 6
            Me.textBoxALink.Text = "alink1"
            '
            'buttonDisplayALink
            '
            Me.buttonDisplayALink.Location = New System.Drawing.Point(296, 16)
            Me.buttonDisplayALink.Name = "buttonDisplayALink"
            Me.buttonDisplayALink.TabIndex = 6
            Me.buttonDisplayALink.Text = "Display"
            '
            'groupBoxContextID
            '
            Me.groupBoxContextID.Controls.Add(Me.textBoxContextID)
            Me.groupBoxContextID.Controls.Add(Me.buttonDisplayContextID)
            Me.groupBoxContextID.Location = New System.Drawing.Point(8, 256)
            Me.groupBoxContextID.Name = "groupBoxContextID"
            Me.groupBoxContextID.Size = New System.Drawing.Size(384, 48)
            Me.groupBoxContextID.TabIndex = 17
            Me.groupBoxContextID.TabStop = False
            Me.groupBoxContextID.Text = "Display help by context ID"
            '
            'textBoxContextID
            '
            Me.textBoxContextID.Location = New System.Drawing.Point(8, 16)
            Me.textBoxContextID.Name = "textBoxContextID"
            Me.textBoxContextID.Size = New System.Drawing.Size(280, 20)
            Me.textBoxContextID.TabIndex = 6
            Me.textBoxContextID.Text = "1234"
            '
            'buttonDisplayContextID
            '
            Me.buttonDisplayContextID.Location = New System.Drawing.Point(296, 16)
            Me.buttonDisplayContextID.Name = "buttonDisplayContextID"
            Me.buttonDisplayContextID.TabIndex = 6
            Me.buttonDisplayContextID.Text = "Display"
            '
            'Form1
            '
            Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
            Me.ClientSize = New System.Drawing.Size(400, 446)
            Me.Controls.Add(Me.textBox2)
            Me.Controls.Add(Me.textBox3)
            Me.Controls.Add(Me.textBox4)
            Me.Controls.Add(Me.buttonShowToc)
            Me.Controls.Add(Me.buttonShowIndex)
            Me.Controls.Add(Me.buttonShowSearch)
            Me.Controls.Add(Me.groupBox1)
            Me.Controls.Add(Me.label1)
            Me.Controls.Add(Me.textBoxHelpFile)
            Me.Controls.Add(Me.buttonOK)
            Me.Controls.Add(Me.groupBox2)
            Me.Controls.Add(Me.groupBox3)
            Me.Controls.Add(Me.groupBoxContextID)
            Me.Controls.Add(Me.textBox1)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.HelpButton = True
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "Form1"
            Me.Text = "HTML Help Example"
            Me.groupBox1.ResumeLayout(False)
            Me.groupBox2.ResumeLayout(False)
            Me.groupBox3.ResumeLayout(False)
            Me.groupBoxContextID.ResumeLayout(False)
            Me.ResumeLayout(False)

        End Sub

End Class
End Namespace
