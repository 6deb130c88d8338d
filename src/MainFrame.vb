' Main MDI window of a StrataFrame application. The constructor makes the form an MDI container,
' subscribes to current-user changes and fills the user panel. Toolbar buttons open child windows
' inside the MDI client. The security editor opens only when the current user has full control of
' "Application Security". Theme menu items mark themselves as the checked entry through
' AssignCheck and then switch the application-wide theme. Logging out locks the session rather
' than closing this form.
Imports MicroFour.StrataFrame
Imports MicroFour.StrataFrame.UI.Windows
Imports MicroFour.StrataFrame.UI.Windows.Forms
Imports MicroFour.StrataFrame.Messaging
Imports MicroFour.StrataFrame.Security
Imports System.ComponentModel

Public Class MainFrame

    ''' <summary>
    ''' Holds the MdiClient control that WinForms adds when IsMdiContainer is set. SetMDI locates it
    ''' so its background can be styled.
    ''' </summary>
    Private _MDI As MdiClient

    Public Sub New()
        InitializeComponent()
        ' Setting IsMdiContainer makes this form an MDI container, under Mono as under .NET. It must
        ' run before any child sets MdiParent = Me.
        SetMDI()
        AddHandlers()
        ' Fills the labels for the user at startup. Later user changes reach SetUserDetails
        ' through HandleCurrentUserChanged.
        SetUserDetails()
    End Sub


    'Other Events

    Private Sub pnlSide_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlSide.Paint
        ' Colours and direction are read from the active theme on each paint, so the panel follows
        ' a theme switch once it repaints.
        Dim Brush As New System.Drawing.Drawing2D.LinearGradientBrush(pnlSide.ClientRectangle, _
                    ApplicationTheme.ThemeProperties.ToolstripDropDownGradientBegin, _
                    ApplicationTheme.ThemeProperties.ToolstripDropDownGradientEnd, _
                    ApplicationTheme.ThemeProperties.ToolstripDropDownGradientDirection)
        e.Graphics.FillRectangle(Brush, pnlSide.ClientRectangle)
        ' A new brush is built on every Paint event, so it is released here to avoid leaking GDI
        ' handles.
        Brush.Dispose()
    End Sub


    'Interface Events 

    Private Sub lnkLogout_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLogout.LinkClicked
        SessionLock.LockSession()
    End Sub

    Private Sub cmdNavigator_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNavigator.Click
        ' LaunchForm creates the window by type, so the navigator must derive from Form and have a
        ' parameterless constructor.
        LaunchForm(GetType(TORLANORNavigator))
    End Sub

    Private Sub cmdSecurity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSecurity.Click
        LaunchSecurity()
    End Sub

    Private Sub NoThemeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NoThemeToolStripMenuItem.Click
        ' The menu check mark is updated before the theme switch.
        AssignCheck(NoThemeToolStripMenuItem)
        ApplicationTheme.Theme = ApplicationThemeName.NoTheme
    End Sub

    Private Sub BlackIceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BlackIceToolStripMenuItem.Click
        AssignCheck(BlackIceToolStripMenuItem)
        ApplicationTheme.Theme = ApplicationThemeName.BlackIce
    End Sub

    Private Sub BlackoutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BlackOutToolStripMenuItem.Click
        AssignCheck(BlackOutToolStripMenuItem)
        ApplicationTheme.Theme = ApplicationThemeName.BlackOut
    End Sub

    Private Sub BlueSkiesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BlueSkiesToolStripMenuItem.Click
        AssignCheck(BlueSkiesToolStripMenuItem)
        ApplicationTheme.Theme = ApplicationThemeName.BlueSkies
    End Sub

    Private Sub WindowsGlassToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WindowsColorsGlassEffectsToolStripMenuItem.Click
        AssignCheck(WindowsColorsGlassEffectsToolStripMenuItem)
        ApplicationTheme.Theme = ApplicationThemeName.AeroLuna
    End Sub

    Private Sub WindowsColorsRefractedLightToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WindowsColorsRefractedLightToolStripMenuItem.Click
        AssignCheck(WindowsColorsRefractedLightToolStripMenuItem)
        ApplicationTheme.Theme = ApplicationThemeName.AeroClassic
    End Sub


    'Handlers

    Private Sub AddHandlers()
        AddHandler SecurityBasics.CurrentUserChanged, AddressOf HandleCurrentUserChanged
    End Sub

    Private Sub HandleCurrentUserChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetUserDetails()
    End Sub


    ' User Details and Main Frame Setup 
    Private Sub SetUserDetails()
        lblUser.Text = SecurityBasics.CurrentUser.UserName
        ' Produces two lines: the logon date in a fixed day-month-year pattern, then the logon
        ' time in the current culture's short time format.
        lblTime.Text = SecurityBasics.CurrentUser.LoggedOnAt.ToString("ddd. MMM. dd, yyyy") & vbCrLf & SecurityBasics.CurrentUser.LoggedOnAt.ToShortTimeString
        If SecurityBasics.CurrentUser.IsAdministrator Then
            lblAdmin.Text = "Yes"
        Else
            lblAdmin.Text = "No"
        End If
    End Sub


    ' MDI 
    Private Sub SetMDI()
        Me.IsMdiContainer = True
        ' First() throws if no MdiClient exists. Setting IsMdiContainer on the line above is what
        ' adds one, so this order is required.
        _MDI = Me.Controls.OfType(Of MdiClient)().First()
        _MDI.BackColor = Color.White
    End Sub

    Private Sub LaunchForm(ByVal FormType As Type)
        Dim Form As Form

        ' Activator.CreateInstance calls the parameterless constructor. CType throws if the
        ' created object is not a Form.
        Form = CType(Activator.CreateInstance(FormType), Form)
        Form.MdiParent = Me
        Form.Show()
    End Sub


    ' Security 
    Private Sub LaunchSecurity()
        ' Only FullControl opens the editor. Any other action falls through to the access-denied
        ' message.
        If SecurityBasics.CurrentUser.GetPermission("Application Security").Action = PermissionAction.FullControl Then
            Dim Dialog As New SecurityDialog

            Dialog.MdiParent = Me
            Dialog.Show()
        Else
            MessageForm.ShowMessage("Access Denied", "Access has been denied to the security editor.", "", MessageFunction.Okay, MessagingIcon.RedClose, MessagingSounds.Exclamation)
        End If
    End Sub


    ' Theme Setup 
    Private Sub AssignCheck(ByVal CheckedItem As ToolStripItem)
        ' Every drop-down item is cast to ToolStripMenuItem, so the theme drop-down must contain
        ' only menu items. The clicked item ends up checked and every other item unchecked.
        For Each Item As ToolStripItem In ThemeDropDown.DropDownItems
            If Item Is CheckedItem Then
                CType(CheckedItem, ToolStripMenuItem).Checked = True
            Else
                CType(Item, ToolStripMenuItem).Checked = False
            End If
        Next
    End Sub

End Class
