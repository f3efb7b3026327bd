''' <summary>Form1 opens and types its credits line; its help button opens XtraForm2.</summary>
Public Class StartTests
    Inherits ProgramTest

    <Fact>
    Public Sub Form1OpensTypingItsCreditsWithXtraForm1Hidden()
        Dim form = Forms.Form1
        form.Show()
        ' The credits line fills in over time, so the test waits until at least 12 characters have
        ' arrived before comparing them.
        WaitFor(Function() form.LabelControl3.Text.Length >= 12, 10, "the credits line")
        Assert.Equal("Created by A", form.LabelControl3.Text.Substring(0, 12))
        Assert.True(form.LabelControl3.Width > 30, "the credits line is shown")
        Assert.False(Forms.XtraForm1.Visible)
        Assert.False(form.RadioButton1.Enabled Or form.RadioButton2.Enabled)
    End Sub

    <Fact>
    Public Sub HelpButtonOpensXtraForm2()
        Dim form = Forms.Form1
        form.Show()
        ' HelpButtonClicked takes CancelEventArgs, so one is passed; Invoke would reject the plain
        ' EventArgs.Empty that Raise uses by default.
        Raise(form, "OnHelpButtonClicked", New ComponentModel.CancelEventArgs())
        ' The help window is polled for up to five seconds rather than checked right away.
        WaitFor(Function() Forms.XtraForm2.Visible, 5, "the help window")
        Assert.Contains("Url box", Forms.XtraForm2.LabelControl1.Text)
    End Sub
End Class
