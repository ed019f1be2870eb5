''' <summary>
''' The help window that the help button of Form1's caption opens.
''' </summary>
Public Class XtraForm2
End Class
