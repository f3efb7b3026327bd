''' <summary>Clicking the Url box with a video link on the clipboard shows the video's title.</summary>
Public Class PasteTests
    Inherits ProgramTest

    <Fact>
    Public Sub ClickingTheUrlBoxShowsTheCopiedVideosTitle()
        Dim form = Forms.Form1
        form.Show()
        Clipboard.SetText("http://www.youtube.com/watch?v=kLmNoPqRsTu")
        ' Wrapping the click in MessagesOf checks that a valid link opens no message box at all.
        Assert.Empty(MessagesOf(Sub() Click(form.TextEdit1)))
        Assert.Equal("Grandma's Apple Pie", form.LabelControl5.Text)
        Assert.True(form.RadioButton1.Enabled And form.RadioButton2.Enabled)
    End Sub

    <Fact>
    Public Sub PlainTextOrAnUnknownVideoIsRefused()
        Dim form = Forms.Form1
        form.Show()
        ' A plain sentence and a well-formed link with an unknown video id must be refused in the
        ' same way. After each one, the title and the disabled radio buttons must stay unchanged.
        For Each copied In {"just some words", "http://www.youtube.com/watch?v=NotAVideo00"}
            Clipboard.SetText(copied)
            Assert.Equal({"Please Enter a valid YouTube Url"}, MessagesOf(Sub() Click(form.TextEdit1)))
            Assert.Equal("Video Title", form.LabelControl5.Text)
            Assert.False(form.RadioButton1.Enabled)
        Next
    End Sub
End Class
