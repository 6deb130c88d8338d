' Stand-in for the forms framework's MicroFour.StrataFrame.UI.Windows.Forms part (see README.md): plain
' WinForms controls, with gradients in the colours of the application theme.
Namespace MicroFour.StrataFrame.UI.Windows.Forms

    Public Enum ApplicationThemeName
        NoTheme
        Office
        BlueSkies
        BlackIce
        BlackOut
        AeroLuna
        AeroClassic
    End Enum

    ' The colours of one theme.
    Public Class ThemePropertySet

        Public ReadOnly ToolstripDropDownGradientBegin As Color
        Public ReadOnly ToolstripDropDownGradientEnd As Color
        Public ReadOnly ToolstripDropDownGradientDirection As LinearGradientMode

        Public Sub New(ByVal gradientBegin As Color, ByVal gradientEnd As Color, ByVal direction As LinearGradientMode)
            ToolstripDropDownGradientBegin = gradientBegin
            ToolstripDropDownGradientEnd = gradientEnd
            ToolstripDropDownGradientDirection = direction
        End Sub

    End Class

    Public NotInheritable Class ApplicationTheme

        Private Shared _Theme As ApplicationThemeName = ApplicationThemeName.Office

        ' Setting the theme repaints the open forms in its colours.
        Public Shared Property Theme As ApplicationThemeName
            Get
                Return _Theme
            End Get
            Set(ByVal value As ApplicationThemeName)
                _Theme = value
                For Each form As Form In System.Windows.Forms.Application.OpenForms
                    form.Invalidate(True)
                Next
            End Set
        End Property

        Public Shared ReadOnly Property ThemeProperties As ThemePropertySet
            Get
                Select Case _Theme
                    Case ApplicationThemeName.NoTheme
                        Return New ThemePropertySet(SystemColors.Control, SystemColors.ControlDark, LinearGradientMode.Vertical)
                    Case ApplicationThemeName.BlueSkies
                        Return New ThemePropertySet(Color.FromArgb(227, 239, 255), Color.FromArgb(123, 164, 224), LinearGradientMode.Vertical)
                    Case ApplicationThemeName.BlackIce
                        Return New ThemePropertySet(Color.FromArgb(235, 238, 242), Color.FromArgb(120, 130, 145), LinearGradientMode.Vertical)
                    Case ApplicationThemeName.BlackOut
                        Return New ThemePropertySet(Color.FromArgb(90, 90, 90), Color.FromArgb(15, 15, 15), LinearGradientMode.Vertical)
                    Case ApplicationThemeName.AeroLuna
                        Return New ThemePropertySet(Color.FromArgb(250, 250, 250), Color.FromArgb(61, 149, 255), LinearGradientMode.Horizontal)
                    Case ApplicationThemeName.AeroClassic
                        Return New ThemePropertySet(Color.FromArgb(252, 252, 252), Color.FromArgb(160, 175, 195), LinearGradientMode.ForwardDiagonal)
                    Case Else
                        Return New ThemePropertySet(Color.FromArgb(255, 244, 214), Color.FromArgb(246, 196, 98), LinearGradientMode.Vertical)
                End Select
            End Get
        End Property

    End Class

    ' A component of a form that sets the application theme.
    Public Class DefaultApplicationTheme
        Inherits Component

        Public Property SynchronizingObject As ISynchronizeInvoke

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Property Theme As ApplicationThemeName
            Get
                Return ApplicationTheme.Theme
            End Get
            Set(ByVal value As ApplicationThemeName)
                ApplicationTheme.Theme = value
            End Set
        End Property

    End Class

    Public Class StandardForm
        Inherits Form
    End Class

    ' A header that paints a gradient in the theme's colours, with an image, a title and a detail text.
    Public Class GradientFormHeader
        Inherits Control

        Private _Title As String = ""
        Private _DetailText As String = ""
        Private _HeaderImage As Image

        Public Property ParentContainer As ContainerControl
        Public Property PropertyToLocalize As String
        Public Property UseAlternateThemeColors As Boolean

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        End Sub

        Public Property Title As String
            Get
                Return _Title
            End Get
            Set(ByVal value As String)
                _Title = value
                Invalidate()
            End Set
        End Property

        Public Property DetailText As String
            Get
                Return _DetailText
            End Get
            Set(ByVal value As String)
                _DetailText = value
                Invalidate()
            End Set
        End Property

        Public Property HeaderImage As Image
            Get
                Return _HeaderImage
            End Get
            Set(ByVal value As Image)
                _HeaderImage = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim colours As ThemePropertySet = ApplicationTheme.ThemeProperties
            Dim textLeft As Integer = 12

            Using brush As New LinearGradientBrush(ClientRectangle, colours.ToolstripDropDownGradientBegin, colours.ToolstripDropDownGradientEnd, LinearGradientMode.Horizontal)
                e.Graphics.FillRectangle(brush, ClientRectangle)
            End Using
            If _HeaderImage IsNot Nothing Then
                e.Graphics.DrawImage(_HeaderImage, 8, (Height - _HeaderImage.Height) \ 2)
                textLeft += 8 + _HeaderImage.Width
            End If
            Using titleFont As New Font(Font.FontFamily, 12, FontStyle.Bold)
                TextRenderer.DrawText(e.Graphics, _Title, titleFont, New Point(textLeft, 8), Color.Black)
            End Using
            TextRenderer.DrawText(e.Graphics, _DetailText, Font, New Point(textLeft + 2, 34), Color.Black)
        End Sub

    End Class

    Public Class ThemedToolStrip
        Inherits ToolStrip

        Public Property ParentContainer As ContainerControl

        Public Sub New()
            MyBase.New(New ToolStripItem() {})
        End Sub
    End Class

    ' A group box that shows its Title as its caption.
    Public Class ThemedGroupBox
        Inherits GroupBox

        Public Property ParentContainer As ContainerControl

        Public Property Title As String
            Get
                Return Text
            End Get
            Set(ByVal value As String)
                Text = value
            End Set
        End Property

    End Class

    Public Class ThemedContainer
        Inherits ThemedGroupBox

        Public Property TitleImage As Image
        Public Property BodyWatermarkImage As Image
        Public Property CloseButtonStyle As CloseButtonType
    End Class

    Public Class Label
        Inherits System.Windows.Forms.Label

        Public Property ParentContainer As ContainerControl
        Public Property IgnoreManageReadOnlyState As Boolean
    End Class

    Public Class LinkLabel
        Inherits System.Windows.Forms.LinkLabel

        Public Property ParentContainer As ContainerControl
        Public Property IgnoreManageReadOnlyState As Boolean
    End Class

End Namespace
