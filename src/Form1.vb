Imports DevExpress.Skins
Imports DevExpress.UserSkins
Imports System.Net.WebRequestMethods
Imports System.Net
Imports System.Net.Sockets
Imports System.IO
Imports System.io.compression
Imports System.Xml.XPath
Imports System.Windows.Forms


''' <summary>
''' Fetches a pasted video link's page to show its title, then drives hidden WebBrowser panes and
''' timers to list the video's formats or to extract and download its audio. State is held mostly in
''' control text: SimpleButton1's caption picks the branch in SimpleButton1_Click, and LabelControl8
''' and LabelControl9 carry progress and the countdown. On the video path, a submit click on
''' WebBrowser1 leads WebBrowser1_StatusTextChanged to gather format titles into ListBox1, and then
''' Timer1 pairs them with file names and writing "Done!!!" opens XtraForm1. If too few titles are
''' found, the link goes to WebBrowser4, where Timer3 and Recovery click its redirect link and reset
''' the form. On the MP3 path, a form on WebBrowser2 is submitted, the mp3 timer counts down, and
''' "Download Mp3" clicks the download link and resets everything.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' Text that T1_Tick writes into LabelControl3 one character per tick; creditsIndex holds the
    ''' index of the next character to print.
    ''' </summary>
    Dim credits As String = "Created by Alex Sample. Copyrigth © 2015         "
    Dim creditsIndex As Integer = 0
    Dim generatingIndex As Integer = 0
    ''' <summary>
    ''' Used the same way with generatingIndex by Timer2_Tick, which animates LabelControl8 while
    ''' links are generated.
    ''' </summary>
    Dim generating As String = "Generating......"
    ''' <summary>
    ''' Set to True when the link scan hands its work to Timer1.
    ''' </summary>
    Dim linksFound As Boolean = False
    ''' <summary>
    ''' Set by WebBrowser4_DocumentTitleChanged and polled by Timer3_Tick, which starts Recovery
    ''' once it turns True and sets it back to False.
    ''' </summary>
    Dim mp4PageLoaded As Boolean = False

    ''' <summary>
    ''' Runs once, before the first Form1 is built, so the bonus skins are registered before any
    ''' form paints.
    ''' </summary>
    Shared Sub New()
        BonusSkins.Register()
        SkinManager.EnableFormSkins()
    End Sub


    ''' <summary>
    ''' Splits Source on Str1 (read as a regex pattern, so metacharacters such as "." match widely),
    ''' takes piece Index+1, then cuts that at the first Str2. Example: Source "x=1;y=2;", Str1
    ''' "y=", Str2 ";" gives pieces "x=1;" and "2;", then "2". If Str1 does not occur, piece 1 is
    ''' out of range and an exception reaches the caller's Try.
    ''' </summary>
    Private Function GetBetween(ByVal Source As String, ByVal Str1 As String, ByVal Str2 As String, _
                                Optional ByVal Index As Integer = 0) As String
        Return System.Text.RegularExpressions.Regex.Split( _
          System.Text.RegularExpressions.Regex.Split(Source, Str1)(Index + 1), Str2)(0)
    End Function

    ''' <summary>
    ''' Returns the text with spaces optionally removed, everything from each "&lt;" through the
    ''' next "&gt;" dropped, and two HTML entities decoded.
    ''' </summary>
    Private Function removeExtras(ByVal s As String, Optional ByVal removeSpaces As Boolean = True)
        Dim newS As String = s
        ' Spaces are stripped only when asked and only if one is present; the only caller here
        ' passes False.
        If s.Contains(" ") And removeSpaces = True Then
            newS = ""
            For Each c As String In s
                If c <> " " Then newS += c
            Next
        End If
        ' Tags are removed only when both brackets appear. Example: "<i>Hi</i>!" turns keep off at
        ' each "<" and back on at ">", leaving "Hi!". A lone "<" leaves the text unchanged.
        If newS.Contains("<") And newS.Contains(">") Then
            Dim keep As Boolean = True
            Dim tempS As String = ""
            For Each c As String In newS
                If c = "<" Then keep = False
                If c = ">" Then keep = True
                If c <> "<" And c <> ">" And keep = True Then tempS += c
            Next
            newS = tempS
        End If
        ' Only these two entities are decoded; others such as "&amp;" stay as they are.
        If newS.Contains("&quot;") Then newS = newS.Replace("&quot;", """")
        If newS.Contains("&#39;") Then newS = newS.Replace("&#39;", "'")
        Return newS
    End Function

    ''' <summary>
    ''' Clicking the text box is the only way a link enters the form. The clipboard must contain
    ''' both tested substrings; TextEdit1.Text set here is what the radio buttons and the submit
    ''' code read later.
    ''' </summary>
    Private Sub TextEdit1_Click(sender As Object, e As EventArgs) Handles TextEdit1.Click
        Try
            If My.Computer.Clipboard.GetText.Contains("youtube") = True And My.Computer.Clipboard.GetText.Contains("://") = True Then


                TextEdit1.Text = My.Computer.Clipboard.GetText
                ' Create web request to URL
                Dim req As HttpWebRequest = WebRequest.Create(TextEdit1.Text)
                ' GetResponse runs synchronously, so the UI waits for the whole page. Network
                ' errors and error statuses throw and land in the Catch, which shows the same
                ' message as a bad link.
                Dim response As HttpWebResponse = req.GetResponse
                Dim resStream As Stream = response.GetResponseStream
                Dim sr As New StreamReader(resStream)
                Dim rawHtml As String = sr.ReadToEnd
                ' Closing frees the connection for the next request.
                response.Close()

                ' Variables
                Dim title As String = ""
                Dim description As String = ""


                ' Get Boundries
                Dim titleBoundries As String = GetBetween(rawHtml, "<span id=""eow-title""", ">")
                title = GetBetween(titleBoundries, "title=""", """")

                ' Get Description
                If rawHtml.Contains("<p id=""eow-description"" >") Then description = GetBetween(rawHtml, "<p id=""eow-description"" >", "</p>")


                ' Format Raw HTML
                title = removeExtras(title, False)
                description = removeExtras(description, False)

                ' Only the title is shown, and enabling both radio buttons opens the next step.
                LabelControl5.Text = title
                RadioButton1.Enabled = True
                RadioButton2.Enabled = True
            Else
                ' Reached when the clipboard lacks either substring; any exception in the fetch or
                ' parse shows the same text below.
                MsgBox("Please Enter a valid YouTube Url", MsgBoxStyle.Critical, "Error: Invalid Url")
            End If

        Catch ex As Exception
            MsgBox("Please Enter a valid YouTube Url", MsgBoxStyle.Critical, "Error: Invalid Url")
        End Try
    End Sub


    ''' <summary>
    ''' Opens XtraForm2 modelessly, so the main form stays usable.
    ''' </summary>
    Private Sub Form1_HelpButtonClicked(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        XtraForm2.Show()

    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' XtraForm1 is shown once at zero opacity and hidden again so it exists before Timer1
        ' fills its list. Its Visible flag later serves as the "result window not open" test in
        ' Timer1_Tick and WebBrowser1_StatusTextChanged.
        XtraForm1.Opacity = 0
        XtraForm1.ShowInTaskbar = False
        XtraForm1.ShowIcon = False
        XtraForm1.Show()
        XtraForm1.Hide()
        ' The MP3 page loads at startup so its input field and form exist when "Extract Mp3" is
        ' pressed; WebBrowser1 gets its page from the designer's Url.
        WebBrowser2.Navigate("http://convert2mp3.net/")

    End Sub

    ''' <summary>
    ''' Writes the link into the page's input now, so "Generate Links" only has to click submit. If
    ''' the document or field is not ready, the exception is swallowed and the caption is left
    ''' unchanged.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked = True Then

            Try
                WebBrowser1.Document.GetElementById("sf_url").SetAttribute("value", TextEdit1.Text)
                SimpleButton1.Text = "Generate Links"
                SimpleButton1.Enabled = True

            Catch ex As Exception

            End Try
        Else
            ' Runs when this button is unchecked because RadioButton2 was checked; both radios
            ' share a container, so the two handlers fire in turn.
            SimpleButton1.Text = "Extract Mp3"
            SimpleButton1.Enabled = True

        End If
    End Sub


    ''' <summary>
    ''' Branches only on the exact caption text, so every caption set elsewhere must match these
    ''' literals; a caption matching none of them makes the click do nothing beyond clearing
    ''' ListBox2.
    ''' </summary>
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click

        ListBox2.Items.Clear()
        ' This If stands apart from the chain below; after it the caption is still "Extract Mp3",
        ' so the chain matches nothing on the same click.
        If SimpleButton1.Text = "Extract Mp3" Then

            Try
                WebBrowser2.Document.GetElementById("urlinput").SetAttribute("value", TextEdit1.Text)
                WebBrowser2.Document.Forms(0).InvokeMember("submit")
            Catch ex As Exception
                MsgBox("Something went wrong, Please terminate the app and try again " + ex.Message, MsgBoxStyle.Critical, "Error")

            End Try
            ' Hides the button and starts the countdown in LabelControl9. At the designer's 1200
            ' ms interval, 15 ticks take about 18 seconds before "Download Mp3" appears.
            SimpleButton1.Enabled = False
            SimpleButton1.Visible = False
            LabelControl8.Visible = True
            LabelControl9.Visible = True
            LabelControl9.Enabled = True
            LabelControl8.Enabled = True
            LabelControl8.Text = "Extracting:"
            LabelControl9.Text = "15"
            PictureEdit2.Visible = True
            mp3.Start()

        End If


        ' Clicks every anchor whose href holds the download path, so several matching links are
        ' each clicked.
        If SimpleButton1.Text = "Download Mp3" Then

            Try
                Dim collection As HtmlElementCollection = WebBrowser2.Document.GetElementsByTagName("a")
                For Each i As HtmlElement In collection
                    If i.GetAttribute("href").Contains(".convert2mp3.net/download.php?id=") Then
                        i.InvokeMember("Click")

                    Else

                    End If
                Next

            Catch ex As Exception

            End Try

            Timerak.Start()
            ' After the click the form returns to its start state: radios disabled and the caption
            ' "Get Video" until the next paste re-enables them.
            SimpleButton1.Text = "Downloading"
            TextEdit1.Text = ""
            RadioButton1.Checked = False
            RadioButton2.Checked = False
            ListBox1.Items.Clear()
            ListBox2.Items.Clear()
            SimpleButton1.Text = "Get Video"
            LabelControl5.Text = "Video Title"
            LabelControl8.Visible = False
            LabelControl9.Visible = False
            SimpleButton1.Enabled = False
            RadioButton1.Enabled = False
            RadioButton2.Enabled = False


        ElseIf SimpleButton1.Text = "Generate Links" Then
            ' Submits the page's form; results are then read in WebBrowser1_StatusTextChanged as
            ' the page updates. LabelControl8 is emptied first so Timer2's animation starts from
            ' nothing.
            WebBrowser1.Document.GetElementById("sf_submit").InvokeMember("Click")
            SimpleButton1.Visible = False
            Timer2.Start()
            LabelControl8.Text = ""
            LabelControl8.Visible = True
            PictureEdit2.Visible = True
        End If

    End Sub


    ''' <summary>
    ''' Works only while XtraForm1 is hidden, and stops itself first so the scan below runs once per
    ''' Start.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        If XtraForm1.Visible = False Then
            Timer1.Stop()
            ' This is the companion window's list, separate from this form's hidden ComboBox1.
            XtraForm1.ComboBox1.Items.Clear()
            ' A throwaway ListBox used as a string list; elements without a download attribute add
            ' empty strings.
            Dim attributeValues As New ListBox
            For Each w As HtmlElement In WebBrowser1.Document.All
                attributeValues.Items.Add(w.GetAttribute("download"))
            Next

            For Each o As Object In attributeValues.Items
                ' Keeps names containing any of the five extension substrings in document order;
                ' the index pairing below depends on that order.
                If o.contains("3gp") Or o.contains("mp4") Or o.contains("mp3") Or o.contains("webm") Or o.contains("flv") Then
                    ComboBox1.Items.Add(o)
                End If

            Next
            'Extraction

            Try
                For Each w As HtmlElement In WebBrowser1.Document.All
                    ' The href values are appended to attributeValues after the download names, so
                    ' the next loop scans both sets.
                    attributeValues.Items.Add(w.GetAttribute("href"))
                Next

                For Each o As Object In attributeValues.Items
                    ' Matching links go to the hidden ListBox2, which each button press clears.
                    If o.contains("googlevideo") Or o.contains("videoplayback") Then
                        ListBox2.Items.Add(o)
                    End If

                Next

            Catch ex As Exception
                MsgBox("googlevideo")
            End Try


            ' Each Try pairs entry i of ListBox1 (format title) with entry i of ComboBox1 (file
            ' name) for i from 0 to 12. The suffix is the last 4 characters when the name contains
            ' "webm", otherwise the last 3: "a.webm" gives "webm" and "a.mp4" gives "mp4", so the
            ' result is "title mp4".
            Try
                ' An index past either list's end throws, and the empty Catch skips that pair, so
                ' at most 13 entries reach XtraForm1.
                ListBox1.SelectedIndex = 0
                ComboBox1.SelectedIndex = 0
                Dim fileName As String = ComboBox1.SelectedItem
                Dim extension As String
                If fileName.Contains("webm") Then
                    extension = fileName.Substring(fileName.Length - 4, 4)
                Else
                    extension = fileName.Substring(fileName.Length - 3, 3)
                End If
                XtraForm1.ComboBox1.Items.Add(ListBox1.SelectedItem & " " & extension)

            Catch ex As Exception
            End Try

            Try
                ListBox1.SelectedIndex = 1
                ComboBox1.SelectedIndex = 1
                Dim fileName As String = ComboBox1.SelectedItem
                Dim extension As String
                If fileName.Contains("webm") Then
                    extension = fileName.Substring(fileName.Length - 4, 4)
                Else
                    extension = fileName.Substring(fileName.Length - 3, 3)
                End If
                XtraForm1.ComboBox1.Items.Add(ListBox1.SelectedItem & " " & extension)
            Catch ex As Exception
            End Try


            Try
                ListBox1.SelectedIndex = 2
                ComboBox1.SelectedIndex = 2
                Dim fileName As String = ComboBox1.SelectedItem
                Dim extension As String
                If fileName.Contains("webm") Then
                    extension = fileName.Substring(fileName.Length - 4, 4)
                Else
                    extension = fileName.Substring(fileName.Length - 3, 3)
                End If
                XtraForm1.ComboBox1.Items.Add(ListBox1.SelectedItem & " " & extension)
            Catch ex As Exception
            End Try

            Try
                ListBox1.SelectedIndex = 3
                ComboBox1.SelectedIndex = 3
                Dim fileName As String = ComboBox1.SelectedItem
                Dim extension As String
                If fileName.Contains("webm") Then
                    extension = fileName.Substring(fileName.Length - 4, 4)
                Else
                    extension = fileName.Substring(fileName.Length - 3, 3)
                End If
                XtraForm1.ComboBox1.Items.Add(ListBox1.SelectedItem & " " & extension)
            Catch ex As Exception
            End Try


            Try
                ListBox1.SelectedIndex = 4
                ComboBox1.SelectedIndex = 4
                Dim fileName As String = ComboBox1.SelectedItem
                Dim extension As String
                If fileName.Contains("webm") Then
                    extension = fileName.Substring(fileName.Length - 4, 4)
                Else
                    extension = fileName.Substring(fileName.Length - 3, 3)
                End If
                XtraForm1.ComboBox1.Items.Add(ListBox1.SelectedItem & " " & extension)
            Catch ex As Exception
            End Try

            Try
                ListBox1.SelectedIndex = 5
                ComboBox1.SelectedIndex = 5
                Dim fileName As String = ComboBox1.SelectedItem
                Dim extension As String
                If fileName.Contains("webm") Then
                    extension = fileName.Substring(fileName.Length - 4, 4)
                Else
                    extension = fileName.Substring(fileName.Length - 3, 3)
                End If
                XtraForm1.ComboBox1.Items.Add(ListBox1.SelectedItem & " " & extension)
            Catch ex As Exception
            End Try

            Try
                ListBox1.SelectedIndex = 6
                ComboBox1.SelectedIndex = 6
                Dim fileName As String = ComboBox1.SelectedItem
                Dim extension As String
                If fileName.Contains("webm") Then
                    extension = fileName.Substring(fileName.Length - 4, 4)
                Else
                    extension = fileName.Substring(fileName.Length - 3, 3)
                End If
                XtraForm1.ComboBox1.Items.Add(ListBox1.SelectedItem & " " & extension)
            Catch ex As Exception
            End Try

            Try
                ListBox1.SelectedIndex = 7
                ComboBox1.SelectedIndex = 7
                Dim fileName As String = ComboBox1.SelectedItem
                Dim extension As String
                If fileName.Contains("webm") Then
                    extension = fileName.Substring(fileName.Length - 4, 4)
                Else
                    extension = fileName.Substring(fileName.Length - 3, 3)
                End If
                XtraForm1.ComboBox1.Items.Add(ListBox1.SelectedItem & " " & extension)
            Catch ex As Exception
            End Try

            Try
                ListBox1.SelectedIndex = 8
                ComboBox1.SelectedIndex = 8
                Dim fileName As String = ComboBox1.SelectedItem
                Dim extension As String
                If fileName.Contains("webm") Then
                    extension = fileName.Substring(fileName.Length - 4, 4)
                Else
                    extension = fileName.Substring(fileName.Length - 3, 3)
                End If
                XtraForm1.ComboBox1.Items.Add(ListBox1.SelectedItem & " " & extension)
            Catch ex As Exception
            End Try

            Try
                ListBox1.SelectedIndex = 9
                ComboBox1.SelectedIndex = 9
                Dim fileName As String = ComboBox1.SelectedItem
                Dim extension As String
                If fileName.Contains("webm") Then
                    extension = fileName.Substring(fileName.Length - 4, 4)
                Else
                    extension = fileName.Substring(fileName.Length - 3, 3)
                End If
                XtraForm1.ComboBox1.Items.Add(ListBox1.SelectedItem & " " & extension)
            Catch ex As Exception
            End Try

            Try
                ListBox1.SelectedIndex = 10
                ComboBox1.SelectedIndex = 10
                Dim fileName As String = ComboBox1.SelectedItem
                Dim extension As String
                If fileName.Contains("webm") Then
                    extension = fileName.Substring(fileName.Length - 4, 4)
                Else
                    extension = fileName.Substring(fileName.Length - 3, 3)
                End If
                XtraForm1.ComboBox1.Items.Add(ListBox1.SelectedItem & " " & extension)
            Catch ex As Exception
            End Try

            Try
                ListBox1.SelectedIndex = 11
                ComboBox1.SelectedIndex = 11
                Dim fileName As String = ComboBox1.SelectedItem
                Dim extension As String
                If fileName.Contains("webm") Then
                    extension = fileName.Substring(fileName.Length - 4, 4)
                Else
                    extension = fileName.Substring(fileName.Length - 3, 3)
                End If
                XtraForm1.ComboBox1.Items.Add(ListBox1.SelectedItem & " " & extension)
            Catch ex As Exception
            End Try

            Try
                ListBox1.SelectedIndex = 12
                ComboBox1.SelectedIndex = 12
                Dim fileName As String = ComboBox1.SelectedItem
                Dim extension As String
                If fileName.Contains("webm") Then
                    extension = fileName.Substring(fileName.Length - 4, 4)
                Else
                    extension = fileName.Substring(fileName.Length - 3, 3)
                End If
                XtraForm1.ComboBox1.Items.Add(ListBox1.SelectedItem & " " & extension)
            Catch ex As Exception
            End Try

            ' Writing "Done!!!" fires LabelControl8_TextChanged, which opens XtraForm1 modally, so
            ' this tick returns only after that dialog closes.
            Timer1.Stop()
            Timer2.Stop()
            PictureEdit2.Visible = False
            LabelControl8.Text = "Done!!!"

        End If
    End Sub

    ''' <summary>
    ''' The label resets when generatingIndex reaches generating.Length-1, so the last character
    ''' never shows. "Generating......" has 16 characters, so indices 0 to 14 print and the cycle
    ''' restarts at 15.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        Try
            If (generatingIndex = generating.Length - 1) Then
                LabelControl8.Text = ""
                generatingIndex = 0
            End If
            LabelControl8.Text += Me.generating(generatingIndex)
            generatingIndex = generatingIndex + 1

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' T1 is enabled in the designer, so this runs from startup. The wrap rule matches Timer2_Tick,
    ''' and the credits' trailing spaces print as blank steps before each reset.
    ''' </summary>
    Private Sub T1_Tick(sender As Object, e As EventArgs) Handles T1.Tick
        Try
            If (creditsIndex = credits.Length - 1) Then
                LabelControl3.Text = ""
                creditsIndex = 0
            End If
            LabelControl3.Text += Me.credits(creditsIndex)
            creditsIndex = creditsIndex + 1

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Has no Handles clause, so it runs only if attached with AddHandler; the caption it sets
    ''' matches no branch of SimpleButton1_Click.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs)
        LabelControl8.Visible = False
        SimpleButton1.Visible = True
        SimpleButton1.Text = "Download Video"
    End Sub

    ''' <summary>
    ''' Fires on every text change, including each animation step. Only "Done!!!" with at most 13
    ''' items in the hidden ComboBox1 opens XtraForm1. ShowDialog blocks until it closes, and
    ''' clearing the label then re-enters this handler harmlessly.
    ''' </summary>
    Private Sub LabelControl8_TextChanged(sender As Object, e As EventArgs) Handles LabelControl8.TextChanged

        If LabelControl8.Text = "Done!!!" And ComboBox1.Items.Count <= 13 Then
            XtraForm1.Opacity = 100
            XtraForm1.ShowInTaskbar = True
            XtraForm1.ShowIcon = True
            XtraForm1.ShowDialog()
            LabelControl8.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Sets the caption that sends SimpleButton1_Click down the MP3 path; unchecking restores the
    ''' video caption.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged

        If RadioButton2.Checked = True Then

            Try

                SimpleButton1.Enabled = True
                SimpleButton1.Text = "Extract Mp3"

            Catch ex As Exception
                MsgBox("Something went wrong, Please terminate the app and try again " + ex.Message, MsgBoxStyle.Critical, "Error")
            End Try
        Else : SimpleButton1.Text = "Generate Links"

        End If
    End Sub

    ''' <summary>
    ''' LabelControl9.Text is the counter; "-= 1" converts the text to a number and back. Starting
    ''' at 15, the 12th tick reaches "3" and clicks every submit button on the MP3 page, and the
    ''' 15th reaches "0" and ends the countdown.
    ''' </summary>
    Private Sub mp3_Tick(sender As Object, e As EventArgs) Handles mp3.Tick

        LabelControl9.Text -= 1
        If LabelControl9.Text = "3" Then
            ' Navigation is allowed before the click so the submit can load the result page.
            WebBrowser2.AllowNavigation = True
            For Each element As HtmlElement In WebBrowser2.Document.GetElementsByTagName("button")
                If element.GetAttribute("type") = "submit" Then
                    element.InvokeMember("click")
                End If

            Next
        End If


        ' The text is compared numerically with 0, so "0" matches here.
        If LabelControl9.Text = 0 Then
            SimpleButton1.Enabled = True
            SimpleButton1.Visible = True
            mp3.Stop()
            SimpleButton1.Text = "Download Mp3"
            LabelControl9.Visible = False
            LabelControl8.Visible = False
            LabelControl9.Enabled = False
            LabelControl8.Enabled = False
            PictureEdit2.Visible = False
        End If

    End Sub

  
    ''' <summary>
    ''' Single shot: it stops itself, clicks any redirect anchor in WebBrowser4, then resets the
    ''' whole form whether or not a link was found.
    ''' </summary>
    Private Sub Recovery_Tick(sender As Object, e As EventArgs) Handles Recovery.Tick

        Try
            Recovery.Stop()
            Try
                Dim collection As HtmlElementCollection = WebBrowser4.Document.GetElementsByTagName("a")
                For Each i As HtmlElement In collection
                    If i.GetAttribute("href").Contains("redirect.php?video") Then
                        i.InvokeMember("Click")

                    Else

                    End If
                Next

            Catch ex As Exception

            End Try


        Catch ex As Exception

        End Try

        Try
            ' Unlike the Download Mp3 reset, this also empties ListBox1 and the hidden ComboBox1,
            ' so the next scan starts with empty pairing lists.
            ComboBox1.Items.Clear()
            ListBox1.Items.Clear()
            ListBox2.Items.Clear()
            RadioButton1.Checked = False
            RadioButton1.Enabled = False
            TextEdit1.Text = ""
            SimpleButton1.Text = "Get Video"
            SimpleButton1.Enabled = False
            SimpleButton1.Visible = True
            ComboBox1.Items.Clear()
            LabelControl8.Text = ""
            RadioButton2.Enabled = False
            LabelControl8.Visible = False
            PictureEdit2.Visible = False
            LabelControl5.Text = "Video Title"
            ComboBox1.Text = ""
        Catch ex As Exception
            MsgBox("Pelase resatr")
        End Try

    End Sub

    ''' <summary>
    ''' Once the page title contains "MP4", mp4PageLoaded becomes True; Timer3_Tick sets it back to
    ''' False when it starts Recovery, so each fallback waits for its own page.
    ''' </summary>
    Private Sub WebBrowser4_DocumentTitleChanged(sender As Object, e As EventArgs) Handles WebBrowser4.DocumentTitleChanged
        If WebBrowser4.DocumentTitle.Contains("MP4") Then
            mp4PageLoaded = True
        End If
    End Sub

    ''' <summary>
    ''' Cancels every popup unless the pane's current address contains the redirect-page prefix.
    ''' </summary>
    Private Sub WebBrowser4_NewWindow(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles WebBrowser4.NewWindow
        If Not WebBrowser4.Document.Url.AbsoluteUri.Contains("http://www.youtubeinmp4.com/redirect.php?video=") Then
            e.Cancel = True
        Else
        End If
    End Sub


    ''' <summary>
    ''' Polls mp4PageLoaded every 500 ms, starts Recovery (1500 ms) once, and stops, so Recovery is
    ''' started only once per Timer3 run.
    ''' </summary>
    Private Sub Timer3_Tick(sender As Object, e As EventArgs) Handles Timer3.Tick
        If mp4PageLoaded = True Then
            mp4PageLoaded = False
            Recovery.Start()
            Timer3.Stop()
        End If
    End Sub

    ''' <summary>
    ''' Fires many times while the page updates. It only scans while the result window is hidden,
    ''' the label does not read "Done", and a link is present. Each firing lists the page's matches
    ''' afresh in ListBox1.
    ''' </summary>
    Private Sub WebBrowser1_StatusTextChanged(sender As Object, e As EventArgs) Handles WebBrowser1.StatusTextChanged
        If XtraForm1.Visible = False And Not LabelControl8.Text.Contains("Done") And Not TextEdit1.Text = "" Then
            Try
                Dim titles As New ListBox
                For Each w As HtmlElement In WebBrowser1.Document.All
                    titles.Items.Add(w.GetAttribute("title"))
                Next

                ' Each firing scans the whole page, so the list starts again from its titles.
                ListBox1.Items.Clear()
                For Each o As Object In titles.Items
                    ' Titles containing this text count as format entries.
                    If o.contains("video format") Then
                        ListBox1.Items.Add(o)
                    End If

                Next
            Catch ex As Exception
            End Try


            ' Two or more titles hand the work to Timer1 and return; calling Start on a running
            ' Timer1 has no effect.
            If ListBox1.Items().Count >= 2 Then
                Try
                    Timer1.Start()
                    linksFound = True
                Catch ex As Exception
                End Try
                Return

            Else
                ' With fewer than two titles, a div whose data-hid holds the link's host sends the
                ' link to the alternate page in WebBrowser4 and starts Timer3. Return after the
                ' first match keeps it to one navigation per firing.
                Try
                    Dim collection As HtmlElementCollection = WebBrowser1.Document.GetElementsByTagName("div")
                    For Each i As HtmlElement In collection
                        If i.GetAttribute("data-hid").Contains("youtube.com") Then
                            WebBrowser4.Navigate("http://youtubeinmp4.com/youtube.php?video=" & Uri.EscapeDataString(TextEdit1.Text))
                            Timer3.Start()
                            Return
                        Else

                        End If
                    Next

                Catch ex As Exception

                End Try
            End If

        End If

    End Sub

End Class
