''' <summary>
''' Checks the main window, the formats window and the help window on the UI thread by setting their
''' controls directly, with no paste and no web page involved. Each test reads the shared default
''' forms once into f. It then does all its work inside one OnUi call, so every check sees the state
''' right after the handlers ran. J3 puts the enabled state back when it ends, because every test
''' drives the same running program.
''' </summary>
<Collection("program")>
Public Class FormsTests
    <Fact>
    Public Sub J1_StartOpensMainWindowWithFormatsWindowHidden()
        Dim f = Forms
        OnUi(Sub()
                 Assert.True(f.Form1.Visible)
                 Assert.Equal("YMDownloader", f.Form1.Text)
                 Assert.NotNull(f.Form1.PictureEdit1.Image)
                 Assert.NotNull(f.Form1.TextEdit1)
                 Assert.False(f.Form1.RadioButton1.Enabled Or f.Form1.RadioButton2.Enabled)
                 Assert.True(f.XtraForm1.IsHandleCreated)
                 Assert.False(f.XtraForm1.Visible)
             End Sub)
    End Sub

    <Fact>
    Public Sub J3_VideoOrAudioSetsTheButton()
        Dim f = Forms
        OnUi(Sub()
                 f.Form1.RadioButton1.Enabled = True
                 f.Form1.RadioButton2.Enabled = True
                 f.Form1.RadioButton1.Checked = True
                 Assert.Equal("Get Video Links", f.Form1.SimpleButton1.Text)
                 Assert.True(f.Form1.SimpleButton1.Enabled)
                 f.Form1.RadioButton2.Checked = True
                 Assert.Equal("Extract Mp3", f.Form1.SimpleButton1.Text)
                 f.Form1.RadioButton2.Checked = False
                 f.Form1.RadioButton1.Enabled = False
                 f.Form1.RadioButton2.Enabled = False
             End Sub)
    End Sub

    <Fact>
    Public Sub J6_ClosingFormatsWindowHidesItAndResetsMainWindow()
        Dim f = Forms
        OnUi(Sub()
                 f.Form1.TextEdit1.Text = "http://www.youtube.com/watch?v=x"
                 f.Form1.RadioButton1.Enabled = True
                 f.XtraForm1.ComboBox1.Items.Add("360p mp4")
                 f.XtraForm1.Show()
                 f.XtraForm1.Close()
                 Assert.False(f.XtraForm1.Visible)
                 Assert.False(f.XtraForm1.IsDisposed)
                 Assert.Equal("", f.Form1.TextEdit1.Text)
                 Assert.Equal("Video Title", f.Form1.LabelControl4.Text)
                 Assert.False(f.Form1.RadioButton1.Enabled)
                 Assert.False(f.Form1.SimpleButton1.Enabled)
                 Assert.Equal(0, f.XtraForm1.ComboBox1.Items.Count)
                 Assert.True(f.Form1.Visible)
             End Sub)
    End Sub

    <Fact>
    Public Sub J9_HelpButtonOpensHelpWindow()
        Dim f = Forms
        OnUi(Sub()
                 Dim help = f.Form1.Controls.OfType(Of Button).Single(Function(b) b.Text = "?")
                 help.PerformClick()
                 Assert.True(f.XtraForm2.Visible)
                 Assert.Equal("Help", f.XtraForm2.Text)
                 f.XtraForm2.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub J11_RightClickOnLogoOpensNoMenu()
        Dim f = Forms
        Dim cancelled As Boolean
        OnUi(Sub()
                 AddHandler f.Form1.PictureEdit1.PopupMenuShowing, Sub(s, e) cancelled = e.Cancel
                 Raise(f.Form1.PictureEdit1, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
             End Sub)
        Assert.True(cancelled)
    End Sub
End Class
