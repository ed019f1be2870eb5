''' <summary>
''' The jobs that read or drive the outside web sites, run from the program's own handlers against
''' the stand-in web sites and browser engine.
''' </summary>
<Collection("program")>
Public Class DownloadTests
    ''' <summary>
    ''' Sample's formats window lists several formats (J4), while pasting OneFormat and clicking
    ''' "Get Video Links" saves a file with no formats window (J7).
    ''' </summary>
    Private Const Sample = "http://www.youtube.com/watch?v=Ym5Sample01"
    Private Const OneFormat = "http://www.youtube.com/watch?v=Ym5Single01"

    ''' <summary>
    ''' Reads a file the program saved into the test run's own download folder. Comparing it with
    ''' Sent shows that the saved file holds the same bytes as the one served.
    ''' </summary>
    Private Shared Function Bytes(name As String) As Byte()
        Return File.ReadAllBytes(Path.Combine(Downloads, name))
    End Function

    ''' <summary>
    ''' Reads the file served for a video id from Videos/id, for example
    ''' Videos/Ym5Sample01/480.webm.
    ''' </summary>
    Private Shared Function Sent(id As String, name As String) As Byte()
        Return File.ReadAllBytes(Path.Combine(Videos, id, name))
    End Function

    ''' <summary>Pastes a link once the link generator's page has loaded.</summary>
    Private Shared Sub PasteLoaded(link As String)
        ' WaitFor answers False after its timeout, so Assert.True turns a page that never loads
        ' into a failure. The ?. makes the check False rather than throwing while no document
        ' exists yet.
        Assert.True(WaitFor(Function() Forms.Form1.WebBrowser1.Document?.GetElementById("sf_url") IsNot Nothing))
        Paste(link)
        ' Pasting enables the radio buttons only after the program has handled the link (J1 shows
        ' both disabled at start).
        Assert.True(WaitFor(Function() Forms.Form1.RadioButton1.Enabled))
        ' A job left before may keep its choice; the user's own click then makes a new one.
        OnUi(Sub()
                 Forms.Form1.RadioButton1.Checked = False
                 Forms.Form1.RadioButton2.Checked = False
             End Sub)
    End Sub

    ''' <summary>Video, then "Get Video Links", up to the formats window.</summary>
    Private Shared Sub ListFormats()
        PasteLoaded(Sample)
        OnUi(Sub()
                 Forms.Form1.RadioButton1.Checked = True
                 Forms.Form1.SimpleButton1.PerformClick()
             End Sub)
        ' The formats window is shown, not created, here; the program makes it at startup.
        Assert.True(WaitFor(Function() Forms.XtraForm1.Visible))
        ' The window manager may give the dialog no focus; a user's click on it activates it.
        OnUi(Sub() Raise(Forms.XtraForm1, "OnActivated", EventArgs.Empty))
        ' The window is ready only once its combo box has been filled with formats.
        Assert.True(WaitFor(Function() Forms.XtraForm1.ComboBoxEdit1.Items.Count > 0))
    End Sub

    <Fact>
    Public Sub J2_PastingALinkShowsItsTitleAndFillsTheLinkGenerator()
        PasteLoaded(Sample)
        OnUi(Sub()
                 Assert.Equal(Sample, Forms.Form1.TextEdit1.Text)
                 Assert.Equal("Sam's Sample Clip", Forms.Form1.LabelControl4.Text)
                 ' The pasted link is copied into the sf_url field of the link generator page.
                 Assert.Equal(Sample, Forms.Form1.WebBrowser1.Document.GetElementById("sf_url").GetAttribute("value"))
                 Assert.True(Forms.Form1.RadioButton2.Enabled)
             End Sub)
    End Sub

    <Fact>
    Public Sub J2_NoVideoLinkOrAnUnknownVideoGivesAMessage()
        ' Paste clicks through Post, so the message box it raises does not block. NextMessage
        ' closes each box, so the second paste starts with no box open.
        Paste("just some text")
        Assert.Equal("Make sure it's a valid YouTube Url", NextMessage())
        Paste("http://www.youtube.com/watch?v=NoSuchVideo")
        Assert.Contains("404", NextMessage())
    End Sub

    <Fact>
    Public Sub J4_GetVideoLinksListsEachFormat()
        ListFormats()
        OnUi(Sub()
                 ' One item per format, in the listed order, each prefixed "video format:".
                 Assert.Equal({"video format: 720 mp4", "video format: 480 webm", "video format: 360 mp4", "video format: 240 3gp"},
                              Forms.XtraForm1.ComboBoxEdit1.Items.Cast(Of String))
                 ' Closing hides the window rather than disposing it (J6), so the next ListFormats
                 ' can show it again.
                 Forms.XtraForm1.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub J5_DownloadSavesTheChosenFormatAndResetsTheMainWindow()
        ListFormats()
        OnUi(Sub()
                 ' Index 1 is "video format: 480 webm" in J4's list, so the saved file must be
                 ' 480.webm, named after the video title.
                 Forms.XtraForm1.ComboBoxEdit1.SelectedIndex = 1
                 Forms.XtraForm1.SimpleButton1.PerformClick()
             End Sub)
        Assert.True(WaitFor(Function() Downloaded("Sam's Sample Clip.webm")))
        Assert.Equal(Sent("Ym5Sample01", "480.webm"), Bytes("Sam's Sample Clip.webm"))
        OnUi(Sub()
                 Assert.True(Forms.Form1.Visible)
                 Assert.False(Forms.XtraForm1.Visible)
                 Assert.Equal("", Forms.Form1.TextEdit1.Text)
                 Assert.Equal("Video Title", Forms.Form1.LabelControl4.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub J5_ALinkThatFailsGivesAMessage()
        ' Post is used because the failure opens a message box, which would block Invoke. The
        ' requested 1080 format is not among those Sample lists.
        Post(Sub() Forms.XtraForm1.WebBrowser1.Navigate("http://r1---sn-stub.googlevideo.com/videoplayback?id=Ym5Sample01&file=1080.mp4"))
        Assert.Equal("Couldn't Generate Links, Video Deleted or invalid Url", NextMessage())
    End Sub

    <Fact>
    Public Sub J7_AVideoWithOneFormatIsFetchedFromTheMp4Converter()
        PasteLoaded(OneFormat)
        OnUi(Sub()
                 Forms.Form1.RadioButton1.Checked = True
                 Forms.Form1.SimpleButton1.PerformClick()
             End Sub)
        ' With a single format, the click saves the file directly, named after the title with an
        ' .mp4 extension.
        Assert.True(WaitFor(Function() Downloaded("Single Format Clip.mp4")))
        Assert.Equal(Sent("Ym5Single01", "360.mp4"), Bytes("Single Format Clip.mp4"))
        ' The next video's formats are paired with its own titles, not with this page's one.
        ListFormats()
        OnUi(Sub()
                 Assert.Equal("video format: 720 mp4", Forms.XtraForm1.ComboBoxEdit1.Items(0))
                 Forms.XtraForm1.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub J8_ExtractMp3SavesTheSoundAndResetsTheMainWindow()
        PasteLoaded(Sample)
        ' A converter page that failed to load gives a message, and the program goes on.
        OnUi(Sub() Forms.Form1.WebBrowser2.Navigate("http://youtubemp3now.com/download/?lang=nl&id=NoSuchVideo"))
        ' A title starting with "HTTP" marks the failed load before the button is pressed.
        Assert.True(WaitFor(Function() Forms.Form1.WebBrowser2.DocumentTitle.StartsWith("HTTP")))
        OnUi(Sub() Forms.Form1.RadioButton2.Checked = True)
        Post(Sub() Forms.Form1.SimpleButton1.PerformClick())
        ' Only the presence of a message is checked, not its text.
        Assert.NotNull(NextMessage())
        OnUi(Sub() Forms.Form1.WebBrowser2.Navigate("http://youtubemp3now.com/nl/"))
        ' The downbutt element shows the converter page has loaded again, so the second click can
        ' extract the sound.
        Assert.True(WaitFor(Function() Forms.Form1.WebBrowser2.Document?.GetElementById("downbutt") IsNot Nothing))
        OnUi(Sub()
                 Forms.Form1.RadioButton2.Checked = True
                 Assert.Equal("Extract Mp3", Forms.Form1.SimpleButton1.Text)
                 Forms.Form1.SimpleButton1.PerformClick()
             End Sub)
        Assert.True(WaitFor(Function() Downloaded("Sam's Sample Clip.mp3")))
        Assert.Equal(Sent("Ym5Sample01", "128.mp3"), Bytes("Sam's Sample Clip.mp3"))
        ' The main window resets after the file appears, so this state is waited for rather than
        ' checked once.
        Assert.True(WaitFor(Function() Forms.Form1.TextEdit1.Text = "" AndAlso Not Forms.Form1.RadioButton2.Enabled))
    End Sub

    <Fact>
    Public Sub J10_Form2FollowsTheMp4ConvertersLink()
        OnUi(Sub()
                 Forms.Form1.TextEdit1.Text = OneFormat
                 Forms.Form2.Show()
             End Sub)
        ' A missing document makes the comparison Nothing, which counts as not ready. Button1 is
        ' pressed only after the page shows at least one link.
        Assert.True(WaitFor(Function() Forms.Form2.WebBrowser1.Document?.GetElementsByTagName("a").Count > 0))
        OnUi(Sub() Forms.Form2.Button1.PerformClick())
        Assert.True(WaitFor(Function() Downloaded("Single Format Clip.mp4")))
        ' Form2 is closed so that later tests share no extra window.
        OnUi(Sub() Forms.Form2.Close())
    End Sub
End Class
