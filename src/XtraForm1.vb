Imports System.Windows

''' <summary>
''' Copies the format names from the hidden ComboBox1 into the visible ComboBoxEdit1 each time the
''' window is activated. On the button click, the chosen index is mapped onto Form1.ListBox2 to get
''' the matching address, and the hidden WebBrowser1 navigates to it. Both the click and any close
''' request then reset Form1's lists and controls to their starting state and hide this window
''' instead of closing it. Entries in ComboBox1 and Form1.ListBox2 must stay in the same order,
''' because one index selects from both.
''' </summary>
Public Class XtraForm1

    Private Sub XtraForm1_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Dim itms = ComboBoxEdit1.Properties.Items
        ' BeginUpdate batches the additions so the editor redraws once, and the Finally block
        ' makes sure EndUpdate runs even if an Add throws.
        itms.BeginUpdate()
        Try
            ' The list is filled afresh on each activation, so switching back to this window
            ' lists each format once; the resets in FormClosing and SimpleButton1_Click empty it.
            itms.Clear()
            For Each obj In ComboBox1.Items
                itms.Add(obj)
            Next
        Finally
            itms.EndUpdate()
        End Try
        ComboBoxEdit1.SelectedIndex = 0
    End Sub


    Private Sub XtraForm1_FormClosing(sender As Object, e As Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancelling keeps this form instance alive so it can be shown again, which turns every
        ' close into a hide plus the reset below.
        e.Cancel = True
        Try
            Form1.ComboBox1.Items.Clear()
            Form1.ListBox1.Items.Clear()
            Form1.ListBox2.Items.Clear()

            Form1.RadioButton1.Checked = False
            Form1.RadioButton1.Enabled = False
            Form1.TextEdit1.Text = ""
            Form1.SimpleButton1.Text = "Get Video"
            Form1.SimpleButton1.Enabled = False
            Form1.SimpleButton1.Visible = True
            ComboBox1.Items.Clear()
            Form1.LabelControl8.Text = ""
            Form1.RadioButton2.Enabled = False
            Me.Opacity = 0
            Me.Hide()
            Form1.LabelControl8.Visible = False
            Form1.PictureEdit2.Visible = False
            Form1.LabelControl5.Text = "Video Title"
            ComboBox1.Text = ""
            ComboBoxEdit1.Properties.Items.Clear()

        Catch ex As Exception
            MsgBox("Pelase resatr")
        End Try
        Me.Cursor = Cursors.Default
        Me.Hide()

    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        Me.Hide()
        Me.Visible = False
        Me.Opacity = 0
        Me.Cursor = Cursors.WaitCursor
        ' For example, picking the third format (index 2) selects ListBox2 item 2, and that item's
        ' text becomes the navigation address.
        Form1.ListBox2.SelectedIndex = ComboBoxEdit1.SelectedIndex
        WebBrowser1.Navigate(CStr(Form1.ListBox2.SelectedItem))
        Try
            ' ListBox2 is cleared only after its item has been read for the navigation, which
            ' continues and reports back through DocumentCompleted.
            Form1.ComboBox1.Items.Clear()
            Form1.ListBox1.Items.Clear()
            Form1.ListBox2.Items.Clear()

            Form1.RadioButton1.Checked = False
            Form1.RadioButton1.Enabled = False
            Form1.TextEdit1.Text = ""
            Form1.SimpleButton1.Text = "Get Video"
            Form1.SimpleButton1.Enabled = False
            Form1.SimpleButton1.Visible = True
            ComboBox1.Items.Clear()
            Form1.LabelControl8.Text = ""
            Form1.RadioButton2.Enabled = False
            Form1.LabelControl8.Visible = False
            Form1.PictureEdit2.Visible = False
            Form1.LabelControl5.Text = "Video Title"
            ComboBox1.Text = ""
            ComboBoxEdit1.Properties.Items.Clear()

        Catch ex As Exception
            MsgBox("Pelase resatr")
        End Try
        Me.Cursor = Cursors.Default
        Me.Hide()
        Me.Visible = False
        Me.Opacity = 0
    End Sub

    Private Sub WebBrowser1_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        ' A page title containing "HTTP" is taken to mean no links were produced, so the user is
        ' warned and Form1's status label is blanked.
        If WebBrowser1.DocumentTitle.Contains("HTTP") Then
            MsgBox("Couldn't Generate Links, Video Deleted or invalid Url", vbCritical)
            Form1.LabelControl8.Text = ""
        End If
    End Sub


    Private Sub ComboBoxEdit1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxEdit1.SelectedIndexChanged
        SimpleButton1.Visible = True
        SimpleButton1.Text = "Download Video"

        ' When Form1's text field is empty, a selection change hides this window instead of
        ' leaving it open.
        If Form1.TextEdit1.Text = "" Then
            Me.Hide()
            Me.Visible = False
            Me.Opacity = 0
        End If

    End Sub
End Class
