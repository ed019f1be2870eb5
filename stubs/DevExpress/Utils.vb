' Stands in for DevExpress.Utils, which no package registry here serves: appearance settings that
' apply to the Windows Forms control they belong to, and the tooltip icon types. Nothing here draws
' skins.
Namespace DevExpress.Utils

    Public Enum ToolTipIconType
        None
        Information
    End Enum

    ''' <summary>
    ''' A control's font and back colour; setting one applies it to the control at once.
    ''' </summary>
    Public Class AppearanceObject
        Private ReadOnly owner As Control

        Public Sub New(owner As Control)
            Me.owner = owner
        End Sub

        Public ReadOnly Property Options As New AppearanceOptions

        Public Property Font As Font
            Get
                Return owner.Font
            End Get
            Set(value As Font)
                owner.Font = value
                Options.UseFont = True
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return owner.BackColor
            End Get
            Set(value As Color)
                owner.BackColor = value
                Options.UseBackColor = True
            End Set
        End Property
    End Class

    Public Class AppearanceOptions
        Public Property UseFont As Boolean
        Public Property UseBackColor As Boolean
    End Class
End Namespace
