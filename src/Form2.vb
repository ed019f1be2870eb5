Imports System

''' <summary>
''' Loads the conversion page for the link typed in the main window, appended to the query as
''' entered.
''' </summary>
Public Class Form2
    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        WebBrowser1.Navigate("http://youtubeinmp4.com/youtube.php?video=" + Form1.TextEdit1.Text)

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            ' Clicks every link whose target contains the redirect marker; if none match, nothing
            ' happens.
            Dim htmlCollection As HtmlElementCollection = WebBrowser1.Document.GetElementsByTagName("a")
            For Each htmlElement As HtmlElement In htmlCollection
                Dim theHref As String = htmlElement.GetAttribute("href").ToString()
                If theHref.Contains("redirect.php?video") Then
                    htmlElement.InvokeMember("Click")
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
End Class
