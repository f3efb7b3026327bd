' Stand-in for the DevExpress WinForms editors (DevExpress.XtraEditors), which no package registry
' here serves. Each editor is the matching Windows Forms control with only the members that src/
' uses: Appearance sets the control's font and colours, Properties carries the editor's settings.

Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors

    Public Enum FormBorderEffect
        [Default]
        Shadow
    End Enum

    Public Enum LabelAutoSizeMode
        [Default]
        Vertical
    End Enum

    ''' <summary>
    ''' A skinnable form: a plain Form that keeps its border effect. It behaves as a form does on
    ''' Windows where Mono's differs: Mono makes a shown form active only through a window manager,
    ''' and one shown again after Hide not at all, so here a form is active while it is visible;
    ''' and Mono gives back the forms that ShowDialog disabled only when the dialog closes, so here
    ''' they are given back when it is hidden too.
    ''' </summary>
    Public Class XtraForm
        Inherits Form
        Private Const Hidden = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Public Property FormBorderEffect As FormBorderEffect

        Protected Overrides Sub SetVisibleCore(value As Boolean)
            MyBase.SetVisibleCore(value)
            GetType(Form).GetProperty("IsActive", Hidden).SetValue(Me, value)
            If Not value Then
                Dim disabled = CType(GetType(Form).GetField("disabled_by_showdialog", Hidden).GetValue(Me), ArrayList)
                For Each form As Form In disabled
                    form.Enabled = True
                Next
                disabled.Clear()
            End If
        End Sub
    End Class

    ''' <summary>
    ''' A label that shows its text in its Appearance font and colour. By default it sizes itself to
    ''' its text; Vertical keeps its width and grows in height to wrap the text.
    ''' </summary>
    Public Class LabelControl
        Inherits Label
        Private mode As LabelAutoSizeMode

        Public ReadOnly Property Appearance As AppearanceObject

        Public Sub New()
            Appearance = New AppearanceObject(Me)
            AutoSize = True
        End Sub

        Public Property AutoSizeMode As LabelAutoSizeMode
            Get
                Return mode
            End Get
            Set(value As LabelAutoSizeMode)
                mode = value
                AutoSize = value = LabelAutoSizeMode.Default
            End Set
        End Property

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            If mode = LabelAutoSizeMode.Vertical Then
                Height = TextRenderer.MeasureText(Text, Font, New Size(Width, 0), TextFormatFlags.WordBreak).Height
            End If
        End Sub
    End Class

    Public Class SimpleButton
        Inherits Button

        Public ReadOnly Property Appearance As AppearanceObject

        Public Sub New()
            Appearance = New AppearanceObject(Me)
        End Sub
    End Class

    Public Class TextEdit
        Inherits TextBox

        Public ReadOnly Property Properties As RepositoryItem
        Public Property ToolTipIconType As ToolTipIconType

        Public Sub New()
            Properties = New RepositoryItem(Me)
        End Sub

        Public Property ToolTip As String
            Get
                Return Tips.GetToolTip(Me)
            End Get
            Set(value As String)
                Tips.SetToolTip(Me, value)
            End Set
        End Property
    End Class

    ''' <summary>Shows the image held in EditValue, given as an Image or as the bytes of one.</summary>
    Public Class PictureEdit
        Inherits PictureBox
        Private value As Object

        Public ReadOnly Property Properties As RepositoryItemPictureEdit

        Public Sub New()
            Properties = New RepositoryItemPictureEdit(Me)
        End Sub

        Public Property EditValue As Object
            Get
                Return value
            End Get
            Set(value As Object)
                Me.value = value
                Dim bytes = TryCast(value, Byte())
                Image = If(bytes Is Nothing, TryCast(value, Image), Image.FromStream(New IO.MemoryStream(bytes)))
            End Set
        End Property

        Public Property ToolTip As String
            Get
                Return Tips.GetToolTip(Me)
            End Get
            Set(value As String)
                Tips.SetToolTip(Me, value)
            End Set
        End Property
    End Class

    ''' <summary>A drop-down list whose Properties.Items are its items.</summary>
    Public Class ComboBoxEdit
        Inherits ComboBox

        Public ReadOnly Property Properties As RepositoryItemComboBox

        Public Sub New()
            Properties = New RepositoryItemComboBox(Me)
        End Sub

        ''' <summary>As in the editor it stands in for, an index past the list selects nothing.</summary>
        Public Overrides Property SelectedIndex As Integer
            Get
                Return MyBase.SelectedIndex
            End Get
            Set(value As Integer)
                MyBase.SelectedIndex = If(value < Items.Count, value, -1)
            End Set
        End Property
    End Class

    Friend Module ToolTips
        Friend ReadOnly Tips As New ToolTip
    End Module

End Namespace

Namespace DevExpress.XtraEditors.Repository

    ''' <summary>An editor's settings; its Appearance applies to the editor itself.</summary>
    Public Class RepositoryItem
        Implements ISupportInitialize

        Protected ReadOnly Owner As Control
        Public ReadOnly Property Appearance As AppearanceObject

        Public Sub New(owner As Control)
            Me.Owner = owner
            Appearance = New AppearanceObject(owner)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RepositoryItemPictureEdit
        Inherits RepositoryItem
        Private border As BorderStyles
        Private mode As PictureSizeMode

        Public Sub New(owner As PictureBox)
            MyBase.New(owner)
        End Sub

        Public Property BorderStyle As BorderStyles
            Get
                Return border
            End Get
            Set(value As BorderStyles)
                border = value
                CType(Owner, PictureBox).BorderStyle = If(value = BorderStyles.NoBorder, Windows.Forms.BorderStyle.None, Windows.Forms.BorderStyle.Fixed3D)
            End Set
        End Property

        ''' <summary>Stretch fills the box; Squeeze shrinks a larger image to fit, keeping its shape.</summary>
        Public Property SizeMode As PictureSizeMode
            Get
                Return mode
            End Get
            Set(value As PictureSizeMode)
                mode = value
                CType(Owner, PictureBox).SizeMode = If(value = PictureSizeMode.Stretch, PictureBoxSizeMode.StretchImage, PictureBoxSizeMode.Zoom)
            End Set
        End Property
    End Class

    Public Class RepositoryItemComboBox
        Inherits RepositoryItem

        Public ReadOnly Property Buttons As New EditorButtonCollection
        Public ReadOnly Property Items As ComboBoxItemCollection

        Public Sub New(owner As ComboBox)
            MyBase.New(owner)
            Items = New ComboBoxItemCollection(owner)
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Controls

    Public Enum BorderStyles
        [Default]
        NoBorder
    End Enum

    Public Enum PictureSizeMode
        Squeeze
        Stretch
    End Enum

    Public Enum ButtonPredefines
        Combo
    End Enum

    Public Class EditorButton
        Public ReadOnly Property Kind As ButtonPredefines

        Public Sub New(kind As ButtonPredefines)
            Me.Kind = kind
        End Sub
    End Class

    Public Class EditorButtonCollection
        Inherits Collections.Generic.List(Of EditorButton)
    End Class

    ''' <summary>The items of a ComboBoxEdit, kept in the ComboBox that shows them.</summary>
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
