Imports DXApplication3.My

''' <summary>
''' Base of the tests: the program's forms are its own default instances (My.Forms), as the program
''' joins them, and are disposed after each test so that the next one starts afresh.
''' </summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Friend ReadOnly Property Forms As MyProject.MyForms
        Get
            Return MyProject.Forms
        End Get
    End Property

    ''' <summary>Runs the message loop until the condition holds; fails after the given seconds.</summary>
    Protected Shared Sub WaitFor(condition As Func(Of Boolean), seconds As Integer, what As String)
        Dim deadline = Date.Now.AddSeconds(seconds)
        Do Until condition()
            If Date.Now > deadline Then Throw New TimeoutException("Waited in vain for " & what)
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>Opens Form1 and, once its link and MP3 sites have loaded, pastes the link into it.</summary>
    Friend Function Pasted(link As String) As DXApplication3.Form1
        Dim form = Forms.Form1
        form.Show()
        WaitFor(Function() form.WebBrowser1.Document IsNot Nothing And form.WebBrowser2.Document IsNot Nothing, 10, "the sites")
        Clipboard.SetText(link)
        Click(form.TextEdit1)
        Return form
    End Function

    ''' <summary>The path in ~/Downloads where a file of this name lands.</summary>
    Protected Shared Function Downloaded(name As String) As String
        Return IO.Path.Combine(Environment.GetEnvironmentVariable("HOME"), "Downloads", name)
    End Function

    ''' <summary>Clicks a control as the user would, raising its Click event.</summary>
    Protected Shared Sub Click(control As Control)
        Raise(control, "OnClick")
    End Sub

    ''' <summary>Raises a control's event as Windows would, through its protected On method.</summary>
    Protected Shared Sub Raise(control As Control, onEvent As String, Optional e As EventArgs = Nothing)
        control.GetType().GetMethod(onEvent, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(control, {If(e, EventArgs.Empty)})
    End Sub

    ''' <summary>Does the action, closing each message box that opens meanwhile; returns their texts.</summary>
    Protected Shared Function MessagesOf(action As Action) As List(Of String)
        Dim texts As New List(Of String)
        Using closer As New Timer With {.Interval = 100, .Enabled = True}
            AddHandler closer.Tick,
                Sub()
                    For Each box In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                        texts.Add(CStr(box.GetType().GetProperty("UIAMessage", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)))
                        box.Close()
                    Next
                End Sub
            action()
        End Using
        Return texts
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Forms.Form1 = Nothing
        Forms.XtraForm1 = Nothing
        Forms.XtraForm2 = Nothing
    End Sub
End Class
