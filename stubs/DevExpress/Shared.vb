' Stand-in for the DevExpress skins, look-and-feel, bars and utility types that src/ names. This
' stand-in draws no skins: the skin calls do nothing but keep what they are given.

Namespace DevExpress.Utils

    Public Enum ToolTipIconType
        None
        Hand
    End Enum

    ''' <summary>Font and colours of an editor, applied to the control that shows them.</summary>
    Public Class AppearanceObject
        Private ReadOnly owner As Control

        Public ReadOnly Property Options As New AppearanceOptions

        Public Sub New(owner As Control)
            Me.owner = owner
        End Sub

        Public Property Font As Font
            Get
                Return owner.Font
            End Get
            Set(value As Font)
                owner.Font = value
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return owner.ForeColor
            End Get
            Set(value As Color)
                owner.ForeColor = value
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return owner.BackColor
            End Get
            Set(value As Color)
                owner.BackColor = value
            End Set
        End Property
    End Class

    Public Class AppearanceOptions
        Public Property UseFont As Boolean
        Public Property UseBackColor As Boolean
    End Class

End Namespace

Namespace DevExpress.Skins

    Public NotInheritable Class SkinManager
        Public Shared Sub EnableFormSkins()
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

    Public Class UserLookAndFeel
        Public Property SkinName As String
    End Class

    Public Class DefaultLookAndFeel
        Inherits Component

        Public ReadOnly Property LookAndFeel As New UserLookAndFeel

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraBars

    Public Class FormAssistant
        Inherits Component
    End Class

End Namespace
