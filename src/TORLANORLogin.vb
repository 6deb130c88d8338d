Imports MicroFour.StrataFrame.Security
Imports MicroFour.StrataFrame.Messaging

Public Class TORLANORLogin
    Implements ILoginForm

#Region " Fields "

#Region " Constants "

    Private Const DomainValueName As String = "DomainValue"

#End Region

#Region " Fields "

    ''' <summary>
    ''' These are shared, so they apply to every login form. They are only read in OnLoad, so a
    ''' change after the form loads has no effect on it.
    ''' </summary>
    Private Shared _HeaderTitle As String = "User Authentication"
    Private Shared _HeaderDesc As String = "Please enter user credentials below."

#End Region

#End Region

#Region " Events "

    ' Attempts to authenticate the user
    Public Event AttemptLogin As EventHandler Implements ILoginForm.AttemptLogin

    ' Raises the <see cref="AttemptLogin"/> event.
    Protected Overridable Sub OnAttemptLogin()
        ' No data is passed; handlers read the credentials through the Username, Password and
        ' DomainName properties.
        RaiseEvent AttemptLogin(Me, EventArgs.Empty)
    End Sub

#End Region

#Region " Properties "

    ' Enables or disables the exit button
    Public Property AllowAppExit() As Boolean Implements ILoginForm.AllowAppExit
        Get
            Return cmdExit.Enabled
        End Get
        Set(ByVal value As Boolean)
            cmdExit.Enabled = value
        End Set
    End Property

    ' Sets or retrieves the domain for this application
    Public Property DomainName() As String Implements ILoginForm.DomainName
        Get
            ' This is the typed text, which need not match a listed domain.
            Return cboDomain.Text
        End Get
        Set(ByVal value As String)
            cboDomain.Text = value
        End Set
    End Property

    Public Shared Property HeaderTitle() As String
        Get
            Return _HeaderTitle
        End Get
        Set(ByVal value As String)
            _HeaderTitle = value
        End Set
    End Property

    Public Shared Property HeaderDesc() As String
        Get
            Return _HeaderDesc
        End Get
        Set(ByVal value As String)
            _HeaderDesc = value
        End Set
    End Property

    ' Provides access to the password specified by the user
    Public Property Password() As String Implements ILoginForm.Password
        Get
            Return txtPassword.Text
        End Get
        Set(ByVal value As String)
            txtPassword.Text = value
        End Set
    End Property

    ' Shows or hides the Domain combo box.
    Public Property ShowDomainBox() As Boolean Implements ILoginForm.ShowDomainBox
        Get
            Return cboDomain.Visible
        End Get
        Set(ByVal value As Boolean)
            lblDomain.Visible = value
            cboDomain.Visible = value
        End Set
    End Property

    ' Provides access to the Username specified by the user
    Public Property Username() As String Implements ILoginForm.Username
        Get
            Return txtUsername.Text
        End Get
        Set(ByVal value As String)
            txtUsername.Text = value
        End Set
    End Property

#End Region

#Region " Event Handlers "

    ' Configures the logon form
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Me.Activate()

        ' Ensure the form is not minimised
        Me.WindowState = FormWindowState.Normal

        'Set the Title and Detail
        Me.GradientFormHeader1.Title = _HeaderTitle
        ' These override the header text set in the designer.
        Me.GradientFormHeader1.DetailText = _HeaderDesc

        ' The base is called after the header is set, so Load handlers see the final text.
        MyBase.OnLoad(e)
    End Sub

#End Region

#Region " Public Methods "

    ' Sets the dialog result to OK and closes the form.
    Public Sub SetDialogResultToOK() Implements ILoginForm.SetDialogResultToOK
        ' On a modally shown form, setting DialogResult closes it.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ' Sets the delay, in seconds
    Public Sub SetDelaySeconds(ByVal Value As Integer) Implements ILoginForm.SetDelaySeconds
        ' Zero restores the original group title. Any other value is shown, e.g. 30 gives "Retry
        ' Delay: 30 seconds".
        If Value = 0 Then
            grpLogin.Title = "Login Details"
        Else
            grpLogin.Title = "Retry Delay: " & Value.ToString() & " seconds"
        End If
    End Sub

    ' Enter the domain names.
    Public Sub SetDomainNames(ByVal DomainNames() As String) Implements ILoginForm.SetDomainNames
        cboDomain.Items.Clear()
        cboDomain.Items.AddRange(DomainNames)
        ' Text is set after the items are loaded so that the remembered domain shows. It is empty
        ' when nothing has been stored. The combo box is editable, so the stored value need not be
        ' one of DomainNames.
        cboDomain.Text = Registry.ReadString(DomainValueName, String.Empty)
    End Sub

    ' Sets the form to disabled mode
    Public Sub SetFormDisabled() Implements ILoginForm.SetFormDisabled
        txtPassword.Enabled = False
        txtUsername.Enabled = False
        ' The Exit button is not touched here; AllowAppExit controls it separately, so the user
        ' can still cancel while disabled.
        cboDomain.Enabled = False
        cmdOk.Enabled = False
    End Sub

    ' Sets the form to enabled mode
    Public Sub SetFormEnabled() Implements ILoginForm.SetFormEnabled
        txtPassword.Enabled = True
        txtUsername.Enabled = True
        cboDomain.Enabled = True
        cmdOk.Enabled = True
    End Sub

    ' Tells the user that the account has been deactivated
    Public Sub ShowAccountDeactivated() Implements ILoginForm.ShowAccountDeactivated
        MessageForm.ShowMessageByKey("TORLANOR_UserDeactivated")
    End Sub

    ' Denotes to the user that the password was incorrect.
    Public Sub ShowAuthFailedMessage() Implements ILoginForm.ShowAuthFailedMessage
        MessageForm.ShowMessageByKey("TORLANOR_PasswordAuthenticationFailed")
    End Sub

    ' Denotes that this user is locked out
    Public Sub ShowLoginAttemptsExceeded() Implements ILoginForm.ShowLoginAttemptsExceeded
        MessageForm.ShowMessageByKey("TORLANOR_LoginAttemptsExceeded")
    End Sub

    ' Denotes that the user does not have permission to use the system at the moment
    Public Sub ShowLoginPermissionDenied() Implements ILoginForm.ShowLoginPermissionDenied
        MessageForm.ShowMessageByKey("TORLANOR_LoginPermissionDenied")
    End Sub

#End Region

#Region " Event Handlers "

    ' OK button handler
    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        ' Save domain
        If cboDomain.Text.Length > 0 Then
            ' Only a non-empty domain is stored, so clearing the box never erases the remembered
            ' value. It is written before the login attempt, so it is kept even if authentication
            ' fails.
            Registry.WriteValue(DomainValueName, cboDomain.Text)
        End If

        ' Fire the event
        OnAttemptLogin()
    End Sub

    ' Exit button handler
    Private Sub cmdExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        ' Set the dialog result to cancel (i.e. don't log on)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

#End Region

End Class
