Imports System
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.IO
Imports System.Runtime.InteropServices
Imports HtmlHelp.Daltebex.HtmlHelp

Namespace HtmlHelp
Public Class Form1

        ''' <summary>
        ''' Windows Forms needs a single-threaded apartment for its UI thread.
        ''' </summary>
        <STAThread()> Public Shared Sub Main()
            Application.Run(New Form1())
        End Sub

    ''' <summary>
    ''' The help file name is set only after InitializeComponent, because the designer creates the
    ''' text box and clears its Text.
    ''' </summary>
    Public Sub New()
        '
        ' Required for Windows Forms Designer support
        '
        InitializeComponent()
        ' Set the HTML Help file to our sample help file.
        Me.textBoxHelpFile.Text = "help.chm"
    End Sub 'New

        ''' <summary>
        ''' Each handler reads the help file box on every click, so an edited path takes effect
        ''' without a restart.
        ''' </summary>
        Private Sub buttonShowToc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonShowToc.Click
            Dim helpfile As String

            ' Open up HTML Help to display the table of contents.
            helpfile = Me.textBoxHelpFile.Text
            Help.ShowHelp(Me, helpfile, HelpNavigator.TableOfContents)
        End Sub 'buttonShowToc_Click

        Private Sub buttonShowIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonShowIndex.Click
            Dim helpfile As String

            ' Open up HTML Help to display the index of the help file.
            helpfile = Me.textBoxHelpFile.Text
            Help.ShowHelp(Me, helpfile, HelpNavigator.Index)
        End Sub 'buttonShowIndex_Click

        Private Sub buttonShowSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonShowSearch.Click
            Dim helpfile As String

            ' Open up HTML Help to display the search page of the help file.
            helpfile = Me.textBoxHelpFile.Text
            Help.ShowHelp(Me, helpfile, HelpNavigator.Find, "")
        End Sub 'buttonShowSearch_Click

        Private Sub buttonDisplayTopic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonDisplayTopic.Click
            Dim helpfile As String
            Dim topic As String

            ' Display the help topic based on the topic name
            helpfile = Me.textBoxHelpFile.Text
            topic = Me.textBoxTopic.Text
            ' The topic is a page path inside the help file, such as "html/topic1.html".
            Help.ShowHelp(Me, helpfile, HelpNavigator.Topic, topic)
        End Sub 'buttonDisplayTopic_Click

        Private Sub buttonDisplayKeyword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonDisplayKeyword.Click
            Dim helpfile As String
            Dim keyword As String

            ' Show help based on the given keyword. You must
            ' supply a value for the keyword in the help file.
            ' For the sample, use "keyword1" as the keyword.
            helpfile = Me.textBoxHelpFile.Text
            keyword = Me.textBoxKeyword.Text
            Help.ShowHelp(Me, helpfile, HelpNavigator.KeywordIndex, keyword)
        End Sub 'buttonDisplayKeyword_Click

        Private Sub buttonDisplayALink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonDisplayALink.Click
            Dim helpfile As String
            Dim alink As String

            ' Show help based on the given A-link. You must
            ' supply a value for the A-link in the help file.
            ' For the sample, use "alink1" as the a-link.
            helpfile = Me.textBoxHelpFile.Text
            alink = Me.textBoxALink.Text
            Help.ShowHelp(Me, helpfile, HelpNavigator.AssociateIndex, alink)
        End Sub 'buttonDisplayALink_Click

        ' Show the help topic based on the context ID supplied.
        Private Sub buttonDisplayContextID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonDisplayContextID.Click
            Dim helpfile As String
            Dim context As Integer

            ' Show help based on the given context ID. To use this, the 
            ' mapping between the html page and the resource ID need to be 
            ' in the header (.h) file of your project. That map needs to 
            ' include the symbol and the ID. For instance, "#define MAINPAGE 1" 
            ' is needed to use buttonDisplayContextID with the MAINPAGE symbol.
            helpfile = Me.textBoxHelpFile.Text
            ' Val reads only the leading number and gives 0 for empty or non-numeric text, so
            ' "12abc" becomes 12. CInt then rounds "12.5" to 12; a number outside Integer's range
            ' is reported and shows no help.
            Try
                context = CInt(Val(Me.textBoxContextID.Text))
            Catch ex As OverflowException
                MessageBox.Show(Me, "The context ID must be between -2147483648 and 2147483647.", Me.Text)
                Exit Sub
            End Try
            ' This is the only handler that passes Nothing as the owner and does not go through
            ' Help.ShowHelp.
            Daltebex.HtmlHelp.DisplayContextHelp(Nothing, helpfile, context)
        End Sub 'buttonDisplayContextID_Click

        ''' <summary>
        ''' Ends the message loop started in Main, which closes every open form.
        ''' </summary>
        Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click
            ' close the dialog...
            Application.Exit()
        End Sub 'buttonOK_Click

End Class
End Namespace
