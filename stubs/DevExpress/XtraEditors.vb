' Stands in for DevExpress.XtraEditors, which no package registry here serves: each editor is the
' Windows Forms control that it resembles, with the DevExpress members that the program uses.
Imports DevExpress.Skins
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Events
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors

    Public Class XtraForm
        Inherits Form

        Public ReadOnly Property Appearance As New AppearanceObject(Me)

        Private help As Button

        ''' <summary>
        ''' With form skins on, the form draws its own caption buttons: a help button shows as a "?"
        ''' button at the top right (no X window manager draws one) and raises HelpButtonClicked.
        ''' </summary>
        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            ' The button is made once, when the handle is first created, so turning HelpButton on
            ' afterwards adds none; Windows Forms shows its help button only when MaximizeBox and
            ' MinimizeBox are both off, but this check ignores those two.
            If help Is Nothing AndAlso SkinManager.AllowFormSkins AndAlso HelpButton Then
                help = New Button With {.Text = "?", .Size = New Size(20, 20), .Anchor = AnchorStyles.Top Or AnchorStyles.Right}
                help.Location = New Point(ClientSize.Width - help.Width, 0)
                AddHandler help.Click, Sub() OnHelpButtonClicked(New CancelEventArgs)
                Controls.Add(help)
                help.BringToFront()
            End If
        End Sub
    End Class

    Public Enum LabelAutoSizeMode

        [Default]
        Vertical
    End Enum

    Public Class LabelControl
        Inherits Label

        Private sizeMode As LabelAutoSizeMode

        Public Sub New()
            AutoSize = True
        End Sub

        Public ReadOnly Property Appearance As New AppearanceObject(Me)

        ''' <summary>Vertical keeps the width and grows the height to fit the wrapped text.</summary>
        Public Property AutoSizeMode As LabelAutoSizeMode
            Get
                Return sizeMode
            End Get
            Set(value As LabelAutoSizeMode)
                sizeMode = value
                AutoSize = value <> LabelAutoSizeMode.Vertical
                FitHeight()
            End Set
        End Property

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            FitHeight()
        End Sub

        Private Sub FitHeight()
            If sizeMode = LabelAutoSizeMode.Vertical Then Height = GetPreferredSize(New Size(Width, 0)).Height
        End Sub
    End Class

    Public Class TextEdit
        Inherits TextBox

        Private ReadOnly tip As New ToolTip
        Private tipText As String
        Private iconType As ToolTipIconType

        Public ReadOnly Property Properties As New RepositoryItemTextEdit

        Public Event EditValueChanged As EventHandler

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            RaiseEvent EditValueChanged(Me, e)
        End Sub

        Public Property ToolTip As String
            Get
                Return tipText
            End Get
            Set(value As String)
                tipText = value
                tip.SetToolTip(Me, value)
            End Set
        End Property

        Public Property ToolTipTitle As String
            Get
                Return tip.ToolTipTitle
            End Get
            Set(value As String)
                tip.ToolTipTitle = value
            End Set
        End Property

        Public Property ToolTipIconType As ToolTipIconType
            Get
                Return iconType
            End Get
            Set(value As ToolTipIconType)
                iconType = value
                tip.ToolTipIcon = If(value = ToolTipIconType.Information, ToolTipIcon.Info, ToolTipIcon.None)
            End Set
        End Property
    End Class

    Public Class SimpleButton
        Inherits Button

        Public ReadOnly Property Appearance As New AppearanceObject(Me)
    End Class

    Public Class PictureEdit
        Inherits PictureBox

        Private ReadOnly menu As New ContextMenuStrip

        Public Sub New()
            ' The menu holds only Copy, while the DevExpress PictureEdit menu also offers Cut,
            ' Paste, Delete, Load and Save.
            menu.Items.Add("Copy", Nothing, Sub() If Image IsNot Nothing Then Clipboard.SetImage(Image))
        End Sub

        Public ReadOnly Property Properties As New RepositoryItemPictureEdit(Me)

        Public Event PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs)

        Public Property EditValue As Object
            Get
                Return Image
            End Get
            Set(value As Object)
                ' Only an Image is shown; any other value, such as the byte array that
                ' DevExpress's PictureEdit accepts and decodes, leaves the editor empty.
                Image = TryCast(value, Image)
            End Set
        End Property

        ''' <summary>A right click opens the editor's menu unless a PopupMenuShowing handler cancels it.</summary>
        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If e.Button <> MouseButtons.Right Then Return
            Dim args As New PopupMenuShowingEventArgs
            RaiseEvent PopupMenuShowing(Me, args)
            If Not args.Cancel Then menu.Show(Me, e.Location)
        End Sub
    End Class

    Public Class ComboBoxEdit
        Inherits ComboBox

        Public ReadOnly Property Properties As New RepositoryItemComboBox(Me)

        ''' <summary>An index past the list selects nothing, where ComboBox would throw.</summary>
        Public Overrides Property SelectedIndex As Integer
            Get
                Return MyBase.SelectedIndex
            End Get
            Set(value As Integer)
                MyBase.SelectedIndex = If(value < Items.Count, value, -1)
            End Set
        End Property
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Repository

    ''' <summary>The editors' Properties objects; the designer files bracket them with BeginInit/EndInit.</summary>
    Public Class RepositoryItem
        Implements ISupportInitialize

        ''' <summary>
        ''' BeginInit and EndInit do nothing here, so each setting applies the moment it is made
        ''' rather than being batched until EndInit as in DevExpress.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RepositoryItemTextEdit
        Inherits RepositoryItem
    End Class

    Public Class RepositoryItemPictureEdit
        Inherits RepositoryItem

        Private ReadOnly owner As PictureEdit
        Private border As BorderStyles
        Private mode As PictureSizeMode

        Public Sub New(owner As PictureEdit)
            Me.owner = owner
        End Sub

        ''' <summary>
        ''' Only kept: no camera item is ever added to the menu, whatever this holds.
        ''' </summary>
        Public Property ShowCameraMenuItem As CameraMenuItemVisibility

        Public Property BorderStyle As BorderStyles
            Get
                Return border
            End Get
            Set(value As BorderStyles)
                border = value
                ' Only NoBorder is told apart, so Default and UltraFlat both become the same
                ' single line, where DevExpress draws each style its own way.
                owner.BorderStyle = If(value = BorderStyles.NoBorder, Windows.Forms.BorderStyle.None, Windows.Forms.BorderStyle.FixedSingle)
            End Set
        End Property

        Public Property SizeMode As PictureSizeMode
            Get
                Return mode
            End Get
            Set(value As PictureSizeMode)
                mode = value
                owner.SizeMode = If(value = PictureSizeMode.Zoom, PictureBoxSizeMode.Zoom, PictureBoxSizeMode.Normal)
            End Set
        End Property
    End Class

    Public Class RepositoryItemComboBox
        Inherits RepositoryItem

        Public Sub New(owner As ComboBox)
            Items = New ComboBoxItemCollection(owner)
            Appearance = New AppearanceObject(owner)
        End Sub

        Public ReadOnly Property Items As ComboBoxItemCollection
        Public ReadOnly Property Appearance As AppearanceObject
        Public ReadOnly Property Buttons As New List(Of EditorButton)
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Controls

    Public Enum BorderStyles
        [Default]
        NoBorder
        UltraFlat
    End Enum

    Public Enum PictureSizeMode
        Clip
        Zoom
    End Enum

    Public Enum CameraMenuItemVisibility
        Auto
    End Enum

    Public Enum ButtonPredefines
        Combo
    End Enum

    Public Class EditorButton
        Public Sub New(kind As ButtonPredefines)
            Me.Kind = kind
        End Sub

        Public ReadOnly Property Kind As ButtonPredefines
    End Class

    ''' <summary>The items of a ComboBoxEdit, kept in the combo box itself.</summary>
    Public Class ComboBoxItemCollection
        Private ReadOnly owner As ComboBox

        Public Sub New(owner As ComboBox)
            Me.owner = owner
        End Sub

        Public Sub BeginUpdate()
            owner.BeginUpdate()
        End Sub

        Public Sub EndUpdate()
            owner.EndUpdate()
        End Sub

        Public Function Add(item As Object) As Integer
            Return owner.Items.Add(item)
        End Function

        Public Sub Clear()
            owner.Items.Clear()
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Events

    Public Class PopupMenuShowingEventArgs
        Inherits CancelEventArgs
    End Class
End Namespace
