''' <summary>
''' Runs the dialog and its wrapper against the hhctrl.ocx stand-in, which appends a line a call
''' to the file that HHCTRL_LOG names.
''' </summary>
Public Class Form1Tests

    ''' <summary>
    ''' Creates an empty temp file and points HHCTRL_LOG at it, so each test reads back only the
    ''' calls it made.
    ''' </summary>
    Private Shared Function NewLog() As String
        Dim log As String = Path.GetTempFileName()
        Environment.SetEnvironmentVariable("HHCTRL_LOG", log)
        Return log
    End Function

    ''' <summary>
    ''' Caption of the last message box that the click raised, which a timer closes.
    ''' </summary>
    Private Shared message As String

    Private Shared Function ClickContextID(ByVal text As String) As String
        Dim log As String = NewLog()
        ' Cleared so that a caption left by an earlier test is not mistaken for one raised here.
        message = Nothing
        Using form As New HtmlHelp.Form1(), timer As New Timer With {.Interval = 100, .Enabled = True}
            ' Each tick closes the first open form that is not the dialog and records its caption,
            ' so a message box shown during the click does not block the test.
            AddHandler timer.Tick, Sub()
                                       For Each open As Form In Application.OpenForms
                                           If open IsNot form Then message = open.Text : open.Close() : Return
                                       Next
                                   End Sub
            form.Show()
            ' Find searches nested controls too, and indexing the first match throws if the
            ' control is absent.
            form.Controls.Find("textBoxContextID", True)(0).Text = text
            CType(form.Controls.Find("buttonDisplayContextID", True)(0), Button).PerformClick()
        End Using
        ' The form has been disposed by now, so the log holds every call the click made.
        Return File.ReadAllText(log)
    End Function

    <Fact>
    Public Sub DisplayContextIDShowsTheTopicOfTheNumberByValsRules()
        ' Each case expects command 15 with the number read from leading digits: "12abc" gives 12
        ' and an empty box gives 0.
        Assert.Equal("HtmlHelp help.chm 15 1234" & vbLf, ClickContextID("1234"))
        Assert.Equal("HtmlHelp help.chm 15 12" & vbLf, ClickContextID("12abc"))
        Assert.Equal("HtmlHelp help.chm 15 0" & vbLf, ClickContextID(""))
    End Sub

    <Fact>
    Public Sub DisplayContextIDReportsANumberOutsideIntegersRange()
        ' Eleven digits overflow Integer, so nothing reaches the log and the caught message box
        ' supplies the caption.
        Assert.Equal("", ClickContextID("99999999999"))
        Assert.Equal("HTML Help Example", message)
    End Sub

    <Fact>
    Public Sub EachWrapperCallReachesTheControlWithItsCommandAndParameter()
        Dim log As String = NewLog()
        HtmlHelp.Daltebex.HtmlHelp.DisplayTocTab(Nothing, "help.chm")
        HtmlHelp.Daltebex.HtmlHelp.DisplayIndexTab(Nothing, "help.chm")
        HtmlHelp.Daltebex.HtmlHelp.DisplaySearchTab(Nothing, "help.chm")
        HtmlHelp.Daltebex.HtmlHelp.DisplayTopic(Nothing, "help.chm", "html/topic1.html")
        HtmlHelp.Daltebex.HtmlHelp.LookupKeyword(Nothing, "help.chm", "keyword1")
        HtmlHelp.Daltebex.HtmlHelp.LookupALink(Nothing, "help.chm", "alink1")
        HtmlHelp.Daltebex.HtmlHelp.DisplayContextHelp(Nothing, "help.chm", 42)
        HtmlHelp.Daltebex.HtmlHelp.Sync()
        HtmlHelp.Daltebex.HtmlHelp.CloseAll()
        ' Each line holds file, command number and parameter; Sync and CloseAll pass no file,
        ' logged as (null).
        Assert.Equal(New String() {
            "HtmlHelp help.chm 1 0",
            "HtmlHelp help.chm 2 0",
            "HtmlHelp help.chm 3 (null)",
            "HtmlHelp help.chm 0 html/topic1.html",
            "HtmlHelp help.chm 13 keyword1",
            "HtmlHelp help.chm 19 alink1",
            "HtmlHelp help.chm 15 42",
            "HtmlHelp (null) 9 0",
            "HtmlHelp (null) 18 0"}, File.ReadAllLines(log))
    End Sub

End Class
