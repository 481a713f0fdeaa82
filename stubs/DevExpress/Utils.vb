' Stand-in for the DevExpress appearance, look-and-feel and skin classes: only the members that
' the project's files call. Appearance settings go to the Windows Forms control underneath; a
' skin is not drawn (no renderer is rebuilt), SetSkinStyle records its name.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace DevExpress.Utils

    Public Enum HorzAlignment
        [Default]
        Near
        Center
        Far
    End Enum

    Public Class TextOptions
        Public Property HAlignment As HorzAlignment
    End Class

    Public Class AppearanceOptions
        Public Property UseFont As Boolean
        Public Property UseForeColor As Boolean
        Public Property UseBackColor As Boolean
        Public Property UseTextOptions As Boolean
    End Class

    ''' <summary>Colours and font set here are handed to the owner control.</summary>
    Public Class AppearanceObject
        Private ReadOnly _proprietario As Control
        Public Sub New(ByVal proprietario As Control)
            _proprietario = proprietario
        End Sub
        Public ReadOnly Property Options As New AppearanceOptions
        Public ReadOnly Property TextOptions As New TextOptions
        Public Property Font As Font
            Get
                ' Here the font, like both colours below, is read from and written to the owner
                ' control, and Options is not consulted. DevExpress keeps these values in the
                ' AppearanceObject itself.
                Return If(_proprietario Is Nothing, Nothing, _proprietario.Font)
            End Get
            Set(ByVal value As Font)
                If _proprietario IsNot Nothing Then _proprietario.Font = value
            End Set
        End Property
        Public Property ForeColor As Color
            Get
                Return If(_proprietario Is Nothing, Color.Empty, _proprietario.ForeColor)
            End Get
            Set(ByVal value As Color)
                If _proprietario IsNot Nothing Then _proprietario.ForeColor = value
            End Set
        End Property
        Public Property BackColor As Color
            Get
                Return If(_proprietario Is Nothing, Color.Empty, _proprietario.BackColor)
            End Get
            Set(ByVal value As Color)
                If _proprietario IsNot Nothing Then _proprietario.BackColor = value
            End Set
        End Property
    End Class

End Namespace

Namespace DevExpress.LookAndFeel

    Public Class UserLookAndFeel
        Public Property SkinName As String = "DevExpress Style"
        Public Sub SetSkinStyle(ByVal skinName As String)
            ' Only the name is recorded. DevExpress applies the skin and repaints the controls
            ' that use this look and feel.
            Me.SkinName = skinName
        End Sub
    End Class

    Public Class DefaultLookAndFeel
        Inherits Component
        Private Shared ReadOnly _predefinito As New UserLookAndFeel
        Public Sub New()
        End Sub
        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub
        ''' <summary>One look and feel for the whole application, as the suite's default one.</summary>
        Public ReadOnly Property LookAndFeel As UserLookAndFeel
            Get
                Return _predefinito
            End Get
        End Property
    End Class

End Namespace

Namespace DevExpress.Skins

    Public Class SkinContainer
        Public ReadOnly Property SkinName As String
        Friend Sub New(ByVal nome As String)
            SkinName = nome
        End Sub
    End Class

    Public Class SkinManager
        Public Shared ReadOnly Property [Default] As New SkinManager
        Public ReadOnly Property Skins As New List(Of SkinContainer)(New String() {"DevExpress Style", "Office 2007 Blue", "Office 2007 Black", "Office 2007 Silver", "Caramel", "Money Twins", "Lilian", "The Asphalt World", "iMaginary", "Black", "Blue"}.Select(Function(n) New SkinContainer(n)))
    End Class

End Namespace
