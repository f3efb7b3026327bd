''' <summary>Extract Mp3 counts down, then Download Mp3 saves the video's audio.</summary>
Public Class Mp3Tests
    Inherits ProgramTest

    ''' <summary>
    ''' Pasted waits until both web pages have loaded before pasting, so the extraction here runs
    ''' against a loaded MP3 page, unlike the second test in this class.
    ''' </summary>
    <Fact>
    Public Sub ExtractingThenDownloadingSavesTheVideosMp3()
        Dim file = Downloaded("Grandma's Apple Pie.mp3")
        Dim form = Pasted("http://www.youtube.com/watch?v=kLmNoPqRsTu")
        form.RadioButton2.Checked = True
        Assert.Equal("Extract Mp3", form.SimpleButton1.Text)
        form.SimpleButton1.PerformClick()
        Assert.Equal("Extracting:", form.LabelControl8.Text)
        ' WaitFor keeps the message loop running, so the form's timers and browser events fire
        ' during the wait. The countdown must show "10" within 10 seconds, and the button must
        ' turn into "Download Mp3" within 20.
        WaitFor(Function() form.LabelControl9.Text = "10", 10, "the countdown")
        WaitFor(Function() form.SimpleButton1.Text = "Download Mp3", 20, "the end of the countdown")
        form.SimpleButton1.PerformClick()
        ' The file name is the title shown after pasting, with ".mp3" added, in ~/Downloads.
        WaitFor(Function() IO.File.Exists(file), 10, "the MP3")
        Assert.Equal("Stand-in mp3 file of video kLmNoPqRsTu", IO.File.ReadAllText(file))
        ' After saving, the form must be back in its starting state.
        Assert.Equal("Get Video", form.SimpleButton1.Text)
        Assert.Equal("", form.TextEdit1.Text)
        Assert.Equal("Video Title", form.LabelControl5.Text)
        Assert.False(form.RadioButton1.Enabled Or form.RadioButton2.Enabled)
    End Sub

    <Fact>
    Public Sub ExtractingBeforeTheMp3SiteHasLoadedSaysSomethingWentWrong()
        ' This test shows the form without Pasted's wait for the pages, so the click comes before
        ' the MP3 site has loaded.
        Dim form = Forms.Form1
        form.Show()
        Clipboard.SetText("http://www.youtube.com/watch?v=kLmNoPqRsTu")
        Click(form.TextEdit1)
        form.RadioButton2.Checked = True
        ' MessagesOf closes each box while the click runs, and Assert.Single requires exactly one
        ' message.
        Dim messages = MessagesOf(AddressOf form.SimpleButton1.PerformClick)
        Assert.StartsWith("Something went wrong, Please terminate the app and try again", Assert.Single(messages))
        Assert.Equal("Extracting:", form.LabelControl8.Text)
    End Sub
End Class
