''' <summary>Generate Links lists a video's formats and downloads the chosen one, or falls back.</summary>
Public Class VideoTests
    Inherits ProgramTest

    ''' <summary>Pastes the link and picks Video.</summary>
    Private Function VideoChosen(link As String) As DXApplication3.Form1
        ' Pasted waits for both pages to load, so Generate Links starts against a loaded link
        ' site.
        Dim form = Pasted(link)
        form.RadioButton1.Checked = True
        Assert.Equal("Generate Links", form.SimpleButton1.Text)
        Return form
    End Function

    <Fact>
    Public Sub GeneratedLinksListTheFormatsAndDownloadTheChosenOne()
        Dim file = Downloaded("Morning Walk in the Hills.webm")
        Dim form = VideoChosen("http://www.youtube.com/watch?v=aBcDeFgHiJk")
        Dim picker = Forms.XtraForm1
        ' While listed is Nothing, the picker has not been activated yet. titles records how many
        ' entries ListBox1 holds at the moment a format is picked.
        Dim listed As String() = Nothing, titles = 0, changedAgain = False
        ' The status text changes once more while the results page updates.
        AddHandler form.WebBrowser1.StatusTextChanged,
            Sub()
                ' The handler acts only after ListBox1 has titles, and only once. changedAgain
                ' stops the event it raises from running this code a second time.
                If form.ListBox1.Items.Count = 0 Or changedAgain Then Return
                changedAgain = True
                ' Raising the event re-enters this handler, which now returns at once because
                ' changedAgain is already set.
                Raise(form.WebBrowser1, "OnStatusTextChanged")
            End Sub
        AddHandler picker.Activated,
            Sub()
                If listed IsNot Nothing Then Return
                ' Setting listed to an empty array makes any later activation return early,
                ' including the one raised inside the deferred action.
                listed = {}
                ' BeginInvoke delays the work until Activated has finished, so the combo box is
                ' read and a format chosen only after the picker is fully shown.
                picker.BeginInvoke(New Action(Sub()
                                                  ' The user switches to another window and back.
                                                  Raise(picker, "OnActivated")
                                                  listed = picker.ComboBoxEdit1.Items.Cast(Of String).ToArray()
                                                  titles = form.ListBox1.Items.Count
                                                  ' Index 1 is the second entry, "360p video format
                                                  ' webm", which is why the expected file ends in
                                                  ' .webm and its text names 360p.
                                                  picker.ComboBoxEdit1.SelectedIndex = 1
                                                  picker.SimpleButton1.PerformClick()
                                              End Sub))
            End Sub
        form.SimpleButton1.PerformClick()
        WaitFor(Function() IO.File.Exists(file), 20, "the chosen video file")
        Assert.True(changedAgain)
        Assert.Equal({"720p video format mp4", "360p video format webm", "240p video format flv", "144p video format 3gp"}, listed)
        ' The count of four titles matches the four formats listed in the picker.
        Assert.Equal(4, titles)
        Assert.Equal("Stand-in 360p.webm file of video aBcDeFgHiJk", IO.File.ReadAllText(file))
        Assert.Equal("", form.TextEdit1.Text)
        Assert.Equal("Video Title", form.LabelControl5.Text)
        Assert.False(form.RadioButton1.Enabled Or picker.Visible)
        Assert.True(form.Enabled)
    End Sub

    <Fact>
    Public Sub ClosingTheFormatListResetsForm1()
        Dim form = VideoChosen("http://www.youtube.com/watch?v=kLmNoPqRsTu")
        Dim picker = Forms.XtraForm1
        ' The picker is closed on activation through BeginInvoke, so it is not closed from inside
        ' its own Activated event.
        AddHandler picker.Activated, Sub() picker.BeginInvoke(New Action(AddressOf picker.Close))
        form.SimpleButton1.PerformClick()
        ' An empty Url box is the sign that Form1 has been reset.
        WaitFor(Function() form.TextEdit1.Text = "", 20, "the reset")
        Assert.False(picker.Visible)
        Assert.True(form.Enabled)
        Assert.Equal("Get Video", form.SimpleButton1.Text)
        Assert.Equal(0, form.ListBox1.Items.Count)
    End Sub

    <Fact>
    Public Sub AVideoTheLinkSiteCannotListDownloadsThroughTheFallback()
        Dim file = Downloaded("Old Cartoon Restored.mp4")
        ' No picker handler is attached here, so the test passes only if this id downloads without
        ' a format being chosen.
        Dim form = VideoChosen("http://www.youtube.com/watch?v=zYxWvUtSrQp")
        form.SimpleButton1.PerformClick()
        WaitFor(Function() IO.File.Exists(file) And form.TextEdit1.Text = "", 20, "the fallback download")
        Assert.Equal("Stand-in mp4 file of video zYxWvUtSrQp", IO.File.ReadAllText(file))
        Assert.Equal("Video Title", form.LabelControl5.Text)
    End Sub

    <Fact>
    Public Sub ALinkPageTitledHttpSaysTheLinksCouldNotBeGenerated()
        Dim form = Forms.Form1
        form.Show()
        ' The label is set as it reads during generation, so the picker's page handler treats the
        ' navigation as part of a run.
        form.LabelControl8.Text = "Generating..."
        Dim picker = Forms.XtraForm1
        Dim messages = MessagesOf(Sub()
                                      ' WaitFor runs inside MessagesOf, so the closing timer can
                                      ' capture the error box while the deleted video's page is
                                      ' being handled.
                                      picker.WebBrowser1.Navigate("http://r1---sn-stand-in.googlevideo.com/videoplayback?id=Deleted0000&format=720p.mp4")
                                      WaitFor(Function() form.LabelControl8.Text = "", 10, "the error page")
                                  End Sub)
        Assert.Equal({"Couldn't Generate Links, Video Deleted or invalid Url"}, messages)
    End Sub
End Class
