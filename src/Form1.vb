' Takes a YouTube address from the clipboard, reads the video page to show its title, then drives
' hidden WebBrowser pages by filling their form fields and clicking their buttons to get download
' links. For video, status changes in WebBrowser1 trigger a scan for format entries. Once two or
' more are found, Timer1 collects file names and media links and builds labels in XtraForm1's
' combo box, then sets LabelControl8 to "Done!!!", which hides this form and shows XtraForm1 as a
' dialog. If no formats appear, WebBrowser4 loads a fallback page, Timer3 waits for its title and
' Recovery clicks its redirect links. For MP3, WebBrowser2 gets the address and the mp3 timer
' polls for a download link, then resets the form. The steps share state through control texts,
' PictureEdit2's visibility as a busy marker, and the flag fields.
Imports DevExpress.UserSkins
Imports DevExpress.Skins
Imports DevExpress.LookAndFeel
Imports System.Text.RegularExpressions
Imports System.Net
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports System.ComponentModel


Public Class Form1
    Dim resultsLoaded As Boolean = False
    ''' <summary>
    ''' Set by WebBrowser4_DocumentTitleChanged and polled by Timer3_Tick.
    ''' </summary>
    Dim mp4PageLoaded As Boolean = False
    Dim daily As Boolean = False

    ''' <summary>
    ''' Runs once, before the first Form1 is built, so the bonus skins and skinned borders are in
    ''' place before any form is drawn.
    ''' </summary>
    Shared Sub New()
        BonusSkins.Register()
        SkinManager.EnableFormSkins()
    End Sub

    ''' <summary>
    ''' Splits Source at each match of Str1, takes the piece after match number Index+1, then cuts
    ''' it at the first match of Str2. For example, GetBetween("a=1;b=2;", "b=", ";") splits into
    ''' "a=1;" and "2;", takes "2;" and returns "2". Both markers are regular expression patterns,
    ''' so special characters in them act as pattern syntax. If Str1 does not occur, the array has
    ''' one element and the index throws, which the callers' Try blocks catch.
    ''' </summary>
    Private Function GetBetween(ByVal Source As String, ByVal Str1 As String, ByVal Str2 As String, Optional ByVal Index As Integer = 0) As String
        Return Regex.Split(Regex.Split(Source, Str1)(Index + 1), Str2)(0)
    End Function
    ''' <summary>
    ''' Optionally drops every space, then removes every tag from "&lt;" through "&gt;", then
    ''' decodes the quote and apostrophe entities. Trace with removeSpaces False: "&lt;b&gt;Hi
    ''' &amp;quot;x&amp;quot;&lt;/b&gt;" loses both tags to give "Hi &amp;quot;x&amp;quot;", and the
    ''' replacements then give Hi "x".
    ''' </summary>
    Private Function removeExtras(ByVal s As String, Optional removeSpaces As Boolean = True) As String
        Dim NewS As String = s

        If s.Contains(" ") And removeSpaces Then

            NewS = ""
            ' Looping over a String yields each Char, converted here to a one-character String.
            For Each ch As String In s
                If Not (ch = " ") Then NewS += ch
            Next
        End If

        If NewS.Contains("<") And NewS.Contains(">") Then

            Dim chOk As Boolean = True
            Dim tmpStr As String = ""

            For Each ch As String In NewS

                ' The flag is changed before the keep test, so the brackets themselves are never
                ' kept. A "<" without a later ">" drops all the text after it.
                If (ch = "<") Then chOk = False
                If (ch = ">") Then chOk = True

                If Not (ch = "<") And Not (ch = ">") And chOk Then
                    tmpStr += ch
                End If
            Next

            NewS = tmpStr
        End If

        ' Only these two entities are decoded, and only after tags are stripped.
        If NewS.Contains("&quot;") Then NewS = NewS.Replace("&quot;", """")
        If NewS.Contains("&#39;") Then NewS = NewS.Replace("&#39;", "'")

        Return NewS
    End Function

    ''' <summary>
    ''' Clicking the box pastes the clipboard and fetches the page synchronously to read the title.
    ''' Setting LabelControl4 then starts the next step in LabelControl4_TextChanged.
    ''' </summary>
    Private Sub TextEdit1_Click(sender As Object, e As EventArgs) Handles TextEdit1.Click


        Try

            ' The checks are case-sensitive substring tests. The last check stops a second click
            ' from fetching the same address again.
            If My.Computer.Clipboard.GetText.Contains("youtube") _
                AndAlso My.Computer.Clipboard.GetText.Contains("://") _
                AndAlso Not TextEdit1.Text = My.Computer.Clipboard.GetText Then


                ' PictureEdit2 serves as the busy marker. LabelControl4_TextChanged hides it again
                ' once the address has been handed to WebBrowser1.
                PictureEdit2.Visible = True
                TextEdit1.Text = My.Computer.Clipboard.GetText()

                ' GetResponse blocks the UI thread until the page arrives. Network errors and
                ' error status codes throw, and the Catch below shows their message.
                Dim request = CType(HttpWebRequest.Create(TextEdit1.Text), HttpWebRequest)
                Dim response = CType(request.GetResponse, HttpWebResponse)
                Dim strReader = New System.IO.StreamReader(response.GetResponseStream())
                Dim responseHTML As String = strReader.ReadToEnd()
                response.Close()
                ' Takes the text of the span with id eow-title up to its first ">", then the title
                ' attribute value inside it. For example, ` class="x" title="My Clip"` yields `My
                ' Clip`.
                Dim titleSpan As String = GetBetween(responseHTML, "<span id=""eow-title""", ">")
                Dim title As String = GetBetween(titleSpan, "title=""", """")
                Dim description As String = GetBetween(responseHTML, "<p id=""eow-description"" >", "</p>")

                ' False keeps the spaces between the words of the title.
                title = removeExtras(title, False)
                description = removeExtras(description, False)

                ' This assignment raises LabelControl4.TextChanged at once, which copies the
                ' address into WebBrowser1's form.
                LabelControl4.Text = title

            Else
                MsgBox("Make sure it's a valid YouTube Url", MsgBoxStyle.Critical, "Error20xC94551")

            End If


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Runs after the Try block, so the choice buttons are enabled even when the fetch failed.
        RadioButton1.Enabled = True
        RadioButton2.Enabled = True


    End Sub

    Private Sub LabelControl4_TextChanged(sender As Object, e As EventArgs) Handles LabelControl4.TextChanged
        ' "Video Title" is the placeholder that mp3_Tick restores. Skipping it keeps the reset
        ' from pushing an empty address. If the page is not loaded or the field is missing, the
        ' error is swallowed and PictureEdit2 stays visible.
        If Not LabelControl4.Text = "Video Title" Then
            Try
                ' Fills the input with id sf_url so that SimpleButton1_Click can later press
                ' sf_submit on the same page.
                WebBrowser1.Document.GetElementById("sf_url").SetAttribute("value", TextEdit1.Text)

                ' "Generate Links" matches neither branch of SimpleButton1_Click, so a radio
                ' button must be chosen first to set a text the click handler acts on.
                SimpleButton1.Text = "Generate Links"
                PictureEdit2.Visible = False
            Catch ex As Exception

            End Try
        End If


    End Sub

    Private Sub Form1_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        XtraForm2.Show()
    End Sub

    ''' <summary>
    ''' Showing and then hiding XtraForm1 at zero opacity creates its window and controls without a
    ''' visible flash. Timer1 later fills its combo box and tests its Visible property.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        XtraForm1.Opacity = 0
        XtraForm1.ShowInTaskbar = False
        XtraForm1.ShowIcon = False
        XtraForm1.Show()
        XtraForm1.Hide()

        TextEdit1.Focus()
    End Sub

    ''' <summary>
    ''' Fires on every status text change while WebBrowser1 works. The guard skips the scan while
    ''' XtraForm1 is shown, after a run has finished, or when no address is set.
    ''' </summary>
    Private Sub WebBrowser1_StatusTextChanged(sender As Object, e As EventArgs) Handles WebBrowser1.StatusTextChanged

        If Not XtraForm1.Visible AndAlso Not LabelControl8.Text.Contains("Done") AndAlso Not TextEdit1.Text = "" Then
            Try

                ' A throwaway ListBox is used as a string list. Elements without a title attribute
                ' add an empty string.
                Dim titles As New ListBox
                Dim elems = WebBrowser1.Document.All

                For Each elem As HtmlElement In elems
                    titles.Items.Add(elem.GetAttribute("title"))
                Next
                ListBox1.Items.Clear()
                For Each item In titles.Items
                    ' Contains is late-bound here because the items are Object values.
                    If item.contains("video format") Then
                        ListBox1.Items.Add(item)
                    End If
                Next

            Catch ex As Exception

            End Try

            ' Two or more format entries mean the result list has rendered. Exit Sub then keeps
            ' the fallback below from also running.
            If ListBox1.Items.Count >= 2 Then
                Try
                    Timer1.Start()
                    resultsLoaded = True
                Catch ex As Exception
                End Try
                Exit Sub
            Else
                Try
                    ' With no formats yet, a div whose data-hid mentions youtube.com triggers the
                    ' fallback page. EscapeDataString turns "://" into "%3A%2F%2F" and "?" into
                    ' "%3F", so the whole address travels as a single query value.
                    Dim elems = WebBrowser1.Document.GetElementsByTagName("div")
                    For Each a As HtmlElement In elems
                        Dim r = a.GetAttribute("data-hid")

                        ' GetAttribute returns an empty string for a missing attribute, so the
                        ' Contains test does not fail on plain divs.
                        If r.Contains("youtube.com") Then
                            WebBrowser4.Navigate("http://youtubeinmp4.com/youtube.php?video=" + Uri.EscapeDataString(TextEdit1.Text))
                            Timer3.Start()

                            Exit Sub
                        End If
                    Next
                Catch ex As Exception

                End Try
            End If


        End If

    End Sub

    Private Sub WebBrowser4_DocumentTitleChanged(sender As Object, e As EventArgs) Handles WebBrowser4.DocumentTitleChanged
        ' The test is case-sensitive. Timer3 polls this flag to know when the page is ready.
        If WebBrowser4.DocumentTitle.Contains("MP4") Then
            mp4PageLoaded = True
        End If
    End Sub

    ''' <summary>
    ''' LabelControl8 carries the finished signal from Timer1. The handler goes on only if at least
    ''' one file name was found and the busy marker is still visible.
    ''' </summary>
    Private Sub LabelControl8_TextChanged(sender As Object, e As EventArgs) Handles LabelControl8.TextChanged
        If LabelControl8.Text = "Done!!!" Then
            If ComboBox1.Items.Count >= 1 Then
                If PictureEdit2.Visible = True Then

                    Visible = False
                    Opacity = 0
                    ShowIcon = False
                    ShowInTaskbar = False
                    ShowIcon = False
                    Me.Hide()

                    ' Undoes the hidden settings made in Form1_Load so that XtraForm1 appears
                    ' normally.
                    XtraForm1.Opacity = 100
                    XtraForm1.ShowInTaskbar = True
                    XtraForm1.ShowIcon = True
                    ' ShowDialog blocks until XtraForm1 closes. Only then is the label cleared,
                    ' which lets the StatusTextChanged guard pass again on a later run.
                    XtraForm1.ShowDialog()
                    LabelControl8.Text = ""

                    PictureEdit2.Visible = False

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs only while XtraForm1 is hidden, and stops itself first so it does not fire again after
    ''' this pass. It gathers file names and media links and pairs each format title with a file
    ''' extension. Any error outside the inner Try blocks shows a message and ends the process with
    ''' End.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        Try

            If XtraForm1.Visible = False Then


                Timer1.Stop()

                ' The lists are rebuilt on each run, so earlier results do not pile up there.
                XtraForm1.ComboBox1.Items.Clear()
                ComboBox1.Items.Clear()
                ListBox2.Items.Clear()

                ' For every element, holds its download attribute, or an empty string when the
                ' element has none.
                Dim values As New ListBox

                Dim elems = WebBrowser1.Document.All


                For Each elem As HtmlElement In elems
                    values.Items.Add(elem.GetAttribute("download"))
                Next

                For Each item In values.Items
                    ' These are plain substring tests, so a name is kept if the extension text
                    ' appears anywhere in it.
                    If item.contains("3gp") Or item.contains("mp4") Or item.contains("mp3") Or item.contains("webm") Or item.contains("flv") Then
                        ComboBox1.Items.Add(item)
                    End If
                Next

                Try


                    For Each elem As HtmlElement In WebBrowser1.Document.All
                        ' Link targets are appended to the same list after the download names, so
                        ' values holds both kinds of entries.
                        values.Items.Add(elem.GetAttribute("href"))
                    Next

                    If daily Then
                        For Each item In values.Items
                            If item.contains("savefrom.net/media") Then
                                ListBox2.Items.Add("savefrom.net/media")
                            End If
                        Next
                    End If

                    For Each item In values.Items
                        ' Media links are added to ListBox2 in document order.
                        If item.contains("googlevideo") Or item.contains("videoplayback") Then
                            ListBox2.Items.Add(item)
                        End If
                    Next

                Catch ex As Exception
                    MsgBox("googlevideo")
                End Try


                ' Pairs format title 0 with the extension of file name 0. For example, "clip.webm"
                ' gives its last four characters, "webm", and "clip.mp4" gives its last three,
                ' "mp4", so the label becomes the title, a space and the extension. If either list
                ' has no entry 0, setting SelectedIndex throws and this label is skipped.
                Try
                    ' Setting SelectedIndex also changes the visible selection in both controls.
                    ListBox1.SelectedIndex = 0
                    ComboBox1.SelectedIndex = 0

                    Dim s As String

                    s = ComboBox1.SelectedItem

                    Dim sv As String

                    If s.Contains("webm") Then

                        sv = s.Substring(s.Length() - 4, 4)

                    Else
                        sv = s.Substring(s.Length() - 3, 3)
                    End If


                    Dim r As String


                    r = ListBox1.SelectedItem & " " & sv

                    XtraForm1.ComboBox1.Items.Add(r)
                Catch ex As Exception

                End Try

                ' Each of the following blocks repeats the same step for the next index. The
                ' labels are only right if both lists list the formats in the same order.
                Try
                    ListBox1.SelectedIndex = 1
                    ComboBox1.SelectedIndex = 1

                    Dim s1 As String

                    s1 = ComboBox1.SelectedItem

                    Dim sv1 As String

                    If s1.Contains("webm") Then

                        sv1 = s1.Substring(s1.Length() - 4, 4)

                    Else
                        sv1 = s1.Substring(s1.Length() - 3, 3)
                    End If


                    Dim r1 As String


                    r1 = ListBox1.SelectedItem & " " & sv1

                    XtraForm1.ComboBox1.Items.Add(r1)

                Catch ex As Exception

                End Try


                Try
                    ListBox1.SelectedIndex = 2
                    ComboBox1.SelectedIndex = 2

                    Dim s2 As String

                    s2 = ComboBox1.SelectedItem

                    Dim sv2 As String

                    If s2.Contains("webm") Then

                        sv2 = s2.Substring(s2.Length() - 4, 4)

                    Else
                        sv2 = s2.Substring(s2.Length() - 3, 3)
                    End If


                    Dim r2 As String


                    r2 = ListBox1.SelectedItem & " " & sv2

                    XtraForm1.ComboBox1.Items.Add(r2)


                Catch ex As Exception

                End Try

                Try
                    ListBox1.SelectedIndex = 3
                    ComboBox1.SelectedIndex = 3

                    Dim s3 As String

                    s3 = ComboBox1.SelectedItem

                    Dim sv3 As String

                    If s3.Contains("webm") Then

                        sv3 = s3.Substring(s3.Length() - 4, 4)

                    Else
                        sv3 = s3.Substring(s3.Length() - 3, 3)
                    End If


                    Dim r3 As String


                    r3 = ListBox1.SelectedItem & " " & sv3

                    XtraForm1.ComboBox1.Items.Add(r3)


                Catch ex As Exception

                End Try

                Try
                    ListBox1.SelectedIndex = 4
                    ComboBox1.SelectedIndex = 4

                    Dim s4 As String

                    s4 = ComboBox1.SelectedItem

                    Dim sv4 As String

                    If s4.Contains("webm") Then

                        sv4 = s4.Substring(s4.Length() - 4, 4)

                    Else
                        sv4 = s4.Substring(s4.Length() - 3, 3)
                    End If


                    Dim r4 As String


                    r4 = ListBox1.SelectedItem & " " & sv4

                    XtraForm1.ComboBox1.Items.Add(r4)

                Catch ex As Exception

                End Try

                Try
                    ListBox1.SelectedIndex = 5
                    ComboBox1.SelectedIndex = 5

                    Dim s5 As String

                    s5 = ComboBox1.SelectedItem

                    Dim sv5 As String

                    If s5.Contains("webm") Then

                        sv5 = s5.Substring(s5.Length() - 4, 4)

                    Else
                        sv5 = s5.Substring(s5.Length() - 3, 3)
                    End If


                    Dim r5 As String


                    r5 = ListBox1.SelectedItem & " " & sv5

                    XtraForm1.ComboBox1.Items.Add(r5)

                Catch ex As Exception

                End Try

                ' As in the earlier blocks, an index past the end of either list throws, and the
                ' Catch skips this label.
                Try
                    ListBox1.SelectedIndex = 6
                    ComboBox1.SelectedIndex = 6

                    Dim s6 As String

                    s6 = ComboBox1.SelectedItem

                    Dim sv6 As String

                    If s6.Contains("webm") Then

                        sv6 = s6.Substring(s6.Length() - 4, 4)

                    Else
                        sv6 = s6.Substring(s6.Length() - 3, 3)
                    End If


                    Dim r6 As String


                    r6 = ListBox1.SelectedItem & " " & sv6

                    XtraForm1.ComboBox1.Items.Add(r6)

                Catch ex As Exception

                End Try

                Try
                    ListBox1.SelectedIndex = 7
                    ComboBox1.SelectedIndex = 7

                    Dim s7 As String

                    s7 = ComboBox1.SelectedItem

                    Dim sv7 As String

                    If s7.Contains("webm") Then

                        sv7 = s7.Substring(s7.Length() - 4, 4)

                    Else
                        sv7 = s7.Substring(s7.Length() - 3, 3)
                    End If


                    Dim r7 As String


                    r7 = ListBox1.SelectedItem & " " & sv7

                    XtraForm1.ComboBox1.Items.Add(r7)

                Catch ex As Exception

                End Try

                Try
                    ListBox1.SelectedIndex = 8
                    ComboBox1.SelectedIndex = 8

                    Dim s8 As String

                    s8 = ComboBox1.SelectedItem

                    Dim sv8 As String

                    If s8.Contains("webm") Then

                        sv8 = s8.Substring(s8.Length() - 4, 4)

                    Else
                        sv8 = s8.Substring(s8.Length() - 3, 3)
                    End If


                    Dim r8 As String


                    r8 = ListBox1.SelectedItem & " " & sv8

                    XtraForm1.ComboBox1.Items.Add(r8)

                Catch ex As Exception

                End Try

                Try
                    ListBox1.SelectedIndex = 9
                    ComboBox1.SelectedIndex = 9

                    Dim s9 As String

                    s9 = ComboBox1.SelectedItem

                    Dim sv9 As String

                    If s9.Contains("webm") Then

                        sv9 = s9.Substring(s9.Length() - 4, 4)

                    Else
                        sv9 = s9.Substring(s9.Length() - 3, 3)
                    End If


                    Dim r9 As String


                    r9 = ListBox1.SelectedItem & " " & sv9

                    XtraForm1.ComboBox1.Items.Add(r9)

                Catch ex As Exception

                End Try

                Try
                    ListBox1.SelectedIndex = 10
                    ComboBox1.SelectedIndex = 10

                    Dim s10 As String

                    s10 = ComboBox1.SelectedItem

                    Dim sv10 As String

                    If s10.Contains("webm") Then

                        sv10 = s10.Substring(s10.Length() - 4, 4)

                    Else
                        sv10 = s10.Substring(s10.Length() - 3, 3)
                    End If


                    Dim r10 As String


                    r10 = ListBox1.SelectedItem & " " & sv10

                    XtraForm1.ComboBox1.Items.Add(r10)

                Catch ex As Exception

                End Try


                Try
                    ListBox1.SelectedIndex = 11
                    ComboBox1.SelectedIndex = 11

                    Dim s11 As String

                    s11 = ComboBox1.SelectedItem

                    Dim sv11 As String

                    If s11.Contains("webm") Then

                        sv11 = s11.Substring(s11.Length() - 4, 4)

                    Else
                        sv11 = s11.Substring(s11.Length() - 3, 3)
                    End If


                    Dim r11 As String


                    r11 = ListBox1.SelectedItem & " " & sv11

                    XtraForm1.ComboBox1.Items.Add(r11)

                Catch ex As Exception

                End Try

                ' This is the last block, so at most thirteen labels (indexes 0 to 12) reach
                ' XtraForm1.
                Try
                    ListBox1.SelectedIndex = 12
                    ComboBox1.SelectedIndex = 12

                    Dim s12 As String

                    s12 = ComboBox1.SelectedItem

                    Dim sv12 As String

                    If s12.Contains("webm") Then

                        sv12 = s12.Substring(s12.Length() - 4, 4)

                    Else
                        sv12 = s12.Substring(s12.Length() - 3, 3)
                    End If


                    Dim r12 As String


                    r12 = ListBox1.SelectedItem & " " & sv12

                    XtraForm1.ComboBox1.Items.Add(r12)

                Catch ex As Exception

                End Try




                Timer1.Stop()
                Timer2.Stop()


                ' Raises LabelControl8_TextChanged right away, and that handler shows XtraForm1
                ' modally. This tick therefore does not return until the dialog closes.
                LabelControl8.Text = "Done!!!"

            End If
        Catch ex As Exception

            ' End stops the whole application at once, without closing the forms.
            MsgBox("Product YMDownloader is under maintenance, Please wait for the next Update" & vbCrLf & "Thank You For your Understanding", MsgBoxStyle.Information, "maintenance")
            End

        End Try

    End Sub
    ''' <summary>
    ''' Dispatches on the button text set by the radio buttons. "Extract Mp3" drives WebBrowser2 and
    ''' starts the mp3 timer. "Get Video Links" presses sf_submit on WebBrowser1, whose page
    ''' activity then raises StatusTextChanged.
    ''' </summary>
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click

        If SimpleButton1.Text.Contains("Mp3") Then
            Try
                WebBrowser2.Document.GetElementById("inputlink").SetAttribute("value", TextEdit1.Text)
                WebBrowser2.Document.GetElementById("downbutt").InvokeMember("Click")
                PictureEdit2.Visible = True
                mp3.Start()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        End If
        If SimpleButton1.Text.Contains("Video") Then


            Try
                PictureEdit2.Visible = True
                WebBrowser1.Document.GetElementById("sf_submit").InvokeMember("Click")
                ' Disabling the button blocks a second submit while the current one runs.
                SimpleButton1.Enabled = False

            Catch ex As Exception
                PictureEdit2.Visible = False
                MsgBox(ex.Message)
            End Try


        End If

    End Sub

    ''' <summary>
    ''' Once the fallback page's title has arrived, Recovery is started, which gives the page one
    ''' more timer interval before its links are clicked.
    ''' </summary>
    Private Sub Timer3_Tick(sender As Object, e As EventArgs) Handles Timer3.Tick
        If mp4PageLoaded Then
            Recovery.Start()
            Timer3.Stop()
        End If
    End Sub

    Private Sub Recovery_Tick(sender As Object, e As EventArgs) Handles Recovery.Tick
        Try

            ' Stopping first makes the click pass run once per start.
            Recovery.Stop()


            Try

                Dim elems = WebBrowser4.Document.GetElementsByTagName("a")
                For Each a As HtmlElement In elems
                    Dim r = a.GetAttribute("href")
                    ' Every anchor that matches is clicked, not just the first one.
                    If r.Contains("redirect.php?video") Then

                        a.InvokeMember("Click")

                    End If
                Next


            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub

    Private Sub PictureEdit1_Invalidated(sender As Object, e As InvalidateEventArgs) Handles PictureEdit1.Invalidated

    End Sub

    Private Sub PictureEdit1_PopupMenuShowing(sender As Object, e As DevExpress.XtraEditors.Events.PopupMenuShowingEventArgs) Handles PictureEdit1.PopupMenuShowing
        ' Cancelling suppresses the picture editor's context menu. PictureEdit2 below does the
        ' same.
        e.Cancel = True
    End Sub

    Private Sub PictureEdit2_PopupMenuShowing(sender As Object, e As DevExpress.XtraEditors.Events.PopupMenuShowingEventArgs) Handles PictureEdit2.PopupMenuShowing
        e.Cancel = True
    End Sub

    Private Sub WebBrowser4_NewWindow(sender As Object, e As CancelEventArgs) Handles WebBrowser4.NewWindow

    End Sub

    Private Sub TextEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles TextEdit1.EditValueChanged

    End Sub

    ''' <summary>
    ''' Both radio handlers run when the selection moves, one for the button being unchecked and one
    ''' for the button being checked. They write matching texts, so the button always ends with the
    ''' text for the checked choice.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked Then
            SimpleButton1.Text = "Extract Mp3"
            SimpleButton1.Enabled = True
        Else
            SimpleButton1.Text = "Get Video Links"
            SimpleButton1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Polls WebBrowser2 until an anchor's href contains "/download/?lang=", which marks the result
    ''' as ready. Errors while the page is still loading are swallowed and polling goes on.
    ''' </summary>
    Private Sub mp3_Tick(sender As Object, e As EventArgs) Handles mp3.Tick
        Try
            Dim elems = WebBrowser2.Document.GetElementsByTagName("a")
            For Each a As HtmlElement In elems
                Dim r = a.GetAttribute("href")
                If r.Contains("/download/?lang=") Then


                    mp3.Stop()
                    PictureEdit2.Visible = False

                    ' Restoring the placeholder makes LabelControl4_TextChanged skip its work. The
                    ' empty address below also blocks the StatusTextChanged scan.
                    LabelControl4.Text = "Video Title"

                    TextEdit1.Text = ""
                    RadioButton1.Checked = False
                    RadioButton2.Checked = False
                    RadioButton1.Enabled = False
                    RadioButton2.Enabled = False
                    ' This must come after the unchecks, because each uncheck runs a radio handler
                    ' that re-enables the button.
                    SimpleButton1.Enabled = False

                    Exit For

                End If
            Next

        Catch ex As Exception
        End Try


    End Sub

    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked Then
            SimpleButton1.Text = "Get Video Links"
            SimpleButton1.Enabled = True
        Else
            SimpleButton1.Text = "Extract Mp3"
            SimpleButton1.Enabled = True
        End If
    End Sub


End Class
