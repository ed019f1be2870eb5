''' <summary>
''' Loads the conversion page for the link typed in the main window, escaped into the query.
''' </summary>
Public Class Form2
    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        WebBrowser1.Navigate("http://youtubeinmp4.com/youtube.php?video=" + Uri.EscapeDataString(Form1.TextEdit1.Text))

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            ' Clicks every link whose target contains the redirect marker; if none match, nothing
            ' happens.
            Dim htmlCollection As HtmlElementCollection = WebBrowser1.Document.GetElementsByTagName("a")
            For Each htmlElement As HtmlElement In htmlCollection
                Dim theHref As String = htmlElement.GetAttribute("href")
                If theHref.Contains("redirect.php?video") Then
                    htmlElement.InvokeMember("Click")
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
