' Stands in for the DevExpress skin libraries (DevExpress.Skins, UserSkins, LookAndFeel, XtraBars),
' which no package registry here serves. Plain stand-ins: they keep the settings and draw nothing.
Namespace DevExpress.Skins
    Public NotInheritable Class SkinManager
        ''' <summary>Set by EnableFormSkins; XtraForm then draws its caption buttons itself.</summary>
        Public Shared Property AllowFormSkins As Boolean

        Public Shared Sub EnableFormSkins()
            AllowFormSkins = True
        End Sub
    End Class
End Namespace

Namespace DevExpress.UserSkins
    Public NotInheritable Class BonusSkins
        Public Shared Sub Register()
        End Sub
    End Class
End Namespace

Namespace DevExpress.LookAndFeel
    Public Class DefaultLookAndFeel
        Inherits Component

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public ReadOnly Property LookAndFeel As New UserLookAndFeel
    End Class

    Public Class UserLookAndFeel
        Public Property SkinName As String
    End Class
End Namespace

Namespace DevExpress.XtraBars
    Public Class FormAssistant
        Inherits Component
    End Class
End Namespace
