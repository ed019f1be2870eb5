''' <summary>
''' Lets the user pick a video format and starts the matching download link, then resets the main
''' window for the next link. On each activation the entries of the hidden ComboBox1 are copied into
''' ComboBoxEdit1 and the first is selected. The chosen index picks the link at the same position in
''' Form1.ListBox2, which WebBrowser1 then loads. The close button and the confirm button both hide
''' this form instead of disposing it, clear Form1's controls and show Form1 again.
''' </summary>
Public Class XtraForm1
    Private Sub XtraForm1_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        ' Activated fires whenever the form regains focus, so clearing first keeps the copied
        ' entries from piling up.
        ComboBoxEdit1.Properties.Items.Clear()
        With ComboBoxEdit1.Properties.Items
            .BeginUpdate()
            Try
                For Each item As Object In ComboBox1.Items
                    .Add(item)
                Next
            Finally
                ' EndUpdate sits in Finally so the list resumes redrawing even if an Add throws.
                .EndUpdate()
            End Try
        End With
        ComboBoxEdit1.SelectedIndex = 0
    End Sub

 
    Private Sub XtraForm1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Cancelling keeps this instance alive so it can be shown again; the rest of the handler
        ' hides it instead.
        e.Cancel = True
        Try
            Form1.ComboBox1.Items.Clear()
            Form1.ListBox1.Items.Clear()
            Form1.ListBox2.Items.Clear()
            Form1.TextEdit1.Text = ""
            Form1.SimpleButton1.Text = "Get Video Formats"
            Form1.SimpleButton1.Enabled = False
            Form1.SimpleButton1.Visible = True
            ComboBox1.Items.Clear()
            Form1.LabelControl8.Text = ""
            Me.Opacity = 0

            Me.Hide()
            Form1.RadioButton1.Checked = False
            Form1.RadioButton2.Checked = False
            Form1.RadioButton1.Enabled = False
            Form1.RadioButton2.Enabled = False
            Form1.LabelControl8.Visible = False
            Form1.PictureEdit2.Visible = False
            Form1.LabelControl4.Text = "Video Title"
            ComboBox1.Text = ""

            ComboBoxEdit1.Properties.Items.Clear()
        Catch ex As Exception
            ' The hide and show steps after the Try still run when a reset step fails.
            MsgBox("Pelase resatr")
        End Try
        Me.Cursor = Cursors.Default
        Me.Hide()
        Me.Visible = False
        Me.Opacity = 0
        Form1.Show()
        Form1.Visible = True
        Form1.Opacity = 100
        Form1.ShowInTaskbar = True
        Form1.ShowIcon = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
    End Sub
    Private Sub WebBrowser1_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        ' Any loaded page whose title contains "HTTP" is treated as a failed lookup.
        If WebBrowser1.DocumentTitle.Contains("HTTP") Then
            MsgBox("Couldn't Generate Links, Video Deleted or invalid Url", MsgBoxStyle.Critical)
            Form1.LabelControl8.Text = ""

        End If
    End Sub
 
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click

        Dim href As String
        Me.Hide()
        Me.Visible = False
        Me.Opacity = 0
        Me.Cursor = Cursors.WaitCursor
        ' The combo and Form1.ListBox2 are parallel lists, so picking entry 2 selects the third
        ' link in ListBox2; this holds only while both were filled in the same order.
        Form1.ListBox2.SelectedIndex = ComboBoxEdit1.SelectedIndex
        ' The link is read before ListBox2 is cleared at the next steps, since clearing drops the
        ' selection.
        href = Form1.ListBox2.SelectedItem
        Form1.ListBox1.Items.Clear()
        Form1.ListBox2.Items.Clear()
        ' Navigation runs asynchronously, so DocumentCompleted can fire after this form is hidden.
        WebBrowser1.Navigate(href)
        Form1.ComboBox1.Items.Clear()
        Form1.ListBox1.Items.Clear()
        Form1.ListBox2.Items.Clear()
        Form1.ListBox1.Items.Clear()
        Form1.ListBox2.Items.Clear()
        Form1.TextEdit1.Text = ""
        Form1.SimpleButton1.Text = "Get Video Formats"
        Form1.SimpleButton1.Enabled = False
        Form1.SimpleButton1.Visible = True
        ComboBox1.Items.Clear()
        Form1.LabelControl8.Text = ""
        Form1.LabelControl8.Visible = False
        Form1.PictureEdit2.Visible = False
        Form1.LabelControl4.Text = "Video Title"
        ComboBox1.Text = ""
        Form1.LabelControl8.Text = ""
        ComboBoxEdit1.Properties.Items.Clear()
        ComboBox1.Items.Clear()
        Form1.ComboBox1.Items.Clear()
        ComboBoxEdit1.Properties.Items.Clear()
        Me.Cursor = Cursors.Default
        Form1.RadioButton1.Checked = False
        Form1.RadioButton2.Checked = False
        Form1.RadioButton1.Enabled = False
        Form1.RadioButton2.Enabled = False
        Form1.SimpleButton1.Enabled = False
        Me.Hide()
        Me.Visible = False
        Me.Opacity = 0
        Form1.Show()
        Form1.Visible = True
        Form1.Opacity = 100
        Form1.ShowInTaskbar = True
        Form1.ShowIcon = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
    End Sub

    Private Sub XtraForm1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
