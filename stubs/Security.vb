' Stand-in for the forms framework's MicroFour.StrataFrame.Security part (see README.md): the two
' built-in accounts of SecurityBasics log in. A security database, Windows authentication and the
' security editor are not rebuilt.
Namespace MicroFour.StrataFrame.Security

    Public Enum PermissionAction
        Grant
        FullControl
    End Enum

    Public Enum DeniedActions
        Disable
    End Enum

    Public Class PermissionInfo

        Public ReadOnly Action As PermissionAction
        Public ReadOnly BlockedMessage As String
        Public ReadOnly DeniedAction As DeniedActions

        Public Sub New(ByVal action As PermissionAction, ByVal blockedMessage As String, ByVal deniedAction As DeniedActions)
            Me.Action = action
            Me.BlockedMessage = blockedMessage
            Me.DeniedAction = deniedAction
        End Sub

    End Class

    ' The user who logged in.
    Public Class LoggedInUser

        Public ReadOnly UserName As String
        Public ReadOnly IsAdministrator As Boolean
        Public ReadOnly LoggedOnAt As DateTime = DateTime.Now

        Public Sub New(ByVal userName As String, ByVal isAdministrator As Boolean)
            Me.UserName = userName
            Me.IsAdministrator = isAdministrator
        End Sub

        ''' <summary>
        ''' This stub ignores the key: administrators get FullControl and every other user gets
        ''' DefaultPermissionInfo, whereas StrataFrame looks up the user's own permission for that
        ''' key.
        ''' </summary>
        Public Function GetPermission(ByVal key As String) As PermissionInfo
            If IsAdministrator Then Return New PermissionInfo(PermissionAction.FullControl, "", DeniedActions.Disable)
            Return SecurityBasics.DefaultPermissionInfo
        End Function

    End Class

    Public NotInheritable Class SecurityBasics

        Public Shared SecurityDataSourceKey As String
        Public Shared AdministratorUserName As String
        Public Shared AdministratorPassword As String
        Public Shared AdministratorUserPk As Integer
        Public Shared SecurityMaintenanceUserName As String
        Public Shared SecurityMaintenancePassword As String
        Public Shared SecurityMaintenanceUserPk As Integer
        Public Shared DefaultPermissionInfo As PermissionInfo
        Public Shared DefaultPermissionAction As PermissionAction
        Public Shared DefaultBlockedMsg As String
        Public Shared BlockedReplacementCharacter As Char
        Public Shared BlockedReplacementRegex As String
        Public Shared AllowWindowsAuth As Boolean

        Private Shared _SecurityKey As String
        Private Shared _CurrentUser As LoggedInUser

        Public Shared Event CurrentUserChanged As EventHandler

        Public Shared Property CurrentUser As LoggedInUser
            Get
                Return _CurrentUser
            End Get
            Set(ByVal value As LoggedInUser)
                _CurrentUser = value
                RaiseEvent CurrentUserChanged(Nothing, EventArgs.Empty)
            End Set
        End Property

        Public Shared Sub SetSecurityKeyAndVectorForUserAuthentication(ByVal key As String)
            _SecurityKey = key
        End Sub

    End Class

    Public Interface ILoginForm
        Event AttemptLogin As EventHandler
        Property AllowAppExit As Boolean
        Property DomainName As String
        Property Password As String
        Property ShowDomainBox As Boolean
        Property Username As String
        Sub SetDialogResultToOK()
        Sub SetDelaySeconds(ByVal value As Integer)
        Sub SetDomainNames(ByVal domainNames() As String)
        Sub SetFormDisabled()
        Sub SetFormEnabled()
        Sub ShowAccountDeactivated()
        Sub ShowAuthFailedMessage()
        Sub ShowLoginAttemptsExceeded()
        Sub ShowLoginPermissionDenied()
    End Interface

    Public NotInheritable Class Login

        Public Shared LoginFormType As Type

        ' Shows the login form until a built-in account authenticates, the user leaves, or the
        ' maximum of failed attempts is reached. True only when a user authenticated.
        Public Shared Function ShowLoginAndAuthUser(ByVal allowAppExit As Boolean) As Boolean
            Using form As Form = CType(Activator.CreateInstance(LoginFormType), Form), attempt As New LoginAttempt(CType(form, ILoginForm))

                attempt.LoginForm.AllowAppExit = allowAppExit
                attempt.LoginForm.ShowDomainBox = SecurityBasics.AllowWindowsAuth
                If SecurityBasics.AllowWindowsAuth Then attempt.LoginForm.SetDomainNames(New String() {Environment.UserDomainName})
                form.ShowDialog()
                Return attempt.Authenticated
            End Using
        End Function

        ' Checks each attempt of one login form and counts the failures.
        Private Class LoginAttempt
            Implements IDisposable

            Public ReadOnly LoginForm As ILoginForm
            Public Authenticated As Boolean
            Private _Failures As Integer
            Private _DelayLeft As Integer
            Private WithEvents _DelayTimer As New Timer With {.Interval = 1000}

            Public Sub New(ByVal loginForm As ILoginForm)
                Me.LoginForm = loginForm
                AddHandler loginForm.AttemptLogin, AddressOf OnAttemptLogin
            End Sub

            Private Sub OnAttemptLogin(ByVal sender As Object, ByVal e As EventArgs)
                Dim user As LoggedInUser = Authenticate(LoginForm.Username, LoginForm.Password)

                If user IsNot Nothing Then
                    Authenticated = True
                    SecurityBasics.CurrentUser = user
                    LoginForm.SetDialogResultToOK()
                    Return
                End If

                _Failures += 1
                If _Failures >= BusinessObjects.SFSPreferencesBO.MaximumFailedLoginAttempts Then
                    LoginForm.ShowLoginAttemptsExceeded()
                    CType(LoginForm, Form).DialogResult = DialogResult.Cancel
                    Return
                End If

                LoginForm.ShowAuthFailedMessage()
                LoginForm.SetFormDisabled()
                _DelayLeft = BusinessObjects.SFSPreferencesBO.RetryDelaySeconds
                CountDown()
                _DelayTimer.Enabled = _DelayLeft > 0
            End Sub

            ' Ends a retry delay that the closing of the form cut short.
            Public Sub Dispose() Implements IDisposable.Dispose
                _DelayTimer.Dispose()
            End Sub

            Private Sub _DelayTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _DelayTimer.Tick
                _DelayLeft -= 1
                CountDown()
            End Sub

            Private Sub CountDown()
                LoginForm.SetDelaySeconds(_DelayLeft)
                If _DelayLeft > 0 Then Return
                _DelayTimer.Stop()
                LoginForm.SetFormEnabled()
            End Sub

            Private Shared Function Authenticate(ByVal userName As String, ByVal password As String) As LoggedInUser
                If userName = SecurityBasics.AdministratorUserName AndAlso password = SecurityBasics.AdministratorPassword Then
                    Return New LoggedInUser(userName, True)
                End If
                If userName = SecurityBasics.SecurityMaintenanceUserName AndAlso password = SecurityBasics.SecurityMaintenancePassword Then
                    Return New LoggedInUser(userName, False)
                End If
                Return Nothing
            End Function

        End Class

    End Class

    ' Locks the session: the login form again, with no exit, until an account authenticates.
    Public NotInheritable Class SessionLock

        Public Shared SessionLockKey As Keys

        Private Shared _Locked As Boolean
        Private Shared _LastInput As DateTime
        Private Shared WithEvents _IdleTimer As New Timer With {.Interval = 1000}

        Public Shared Sub StartSessionMonitoring()
            System.Windows.Forms.Application.AddMessageFilter(New InputFilter)
            _LastInput = DateTime.Now
            _IdleTimer.Start()
        End Sub

        Public Shared Sub LockSession()
            If _Locked Then Return
            _Locked = True
            Try
                Dim theme As UI.Windows.Forms.ApplicationThemeName = UI.Windows.Forms.ApplicationTheme.Theme
                ' The attempts are exhausted: the session stays locked, so the program ends.
                If Not Login.ShowLoginAndAuthUser(False) Then System.Windows.Forms.Application.Exit()
                ' The login form sets its own theme; the locked windows keep theirs.
                UI.Windows.Forms.ApplicationTheme.Theme = theme
            Finally
                _Locked = False
                _LastInput = DateTime.Now
            End Try
        End Sub

        Private Shared Sub _IdleTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _IdleTimer.Tick
            If SecurityBasics.CurrentUser IsNot Nothing AndAlso DateTime.Now - _LastInput >= TimeSpan.FromMinutes(BusinessObjects.SFSPreferencesBO.IdleMinutesBeforeLock) Then
                LockSession()
            End If
        End Sub

        ' Sees every keyboard and mouse message of the program before it is dispatched.
        Private Class InputFilter
            Implements IMessageFilter

            Private Const WM_KEYDOWN As Integer = &H100
            Private Const WM_KEYLAST As Integer = &H109
            Private Const WM_MOUSEFIRST As Integer = &H200
            Private Const WM_MOUSELAST As Integer = &H20E

            Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
                If (m.Msg >= WM_KEYDOWN AndAlso m.Msg <= WM_KEYLAST) OrElse (m.Msg >= WM_MOUSEFIRST AndAlso m.Msg <= WM_MOUSELAST) Then
                    _LastInput = DateTime.Now
                End If
                If m.Msg = WM_KEYDOWN AndAlso CType(m.WParam.ToInt32(), Keys) = SessionLockKey AndAlso SecurityBasics.CurrentUser IsNot Nothing AndAlso Not _Locked Then
                    LockSession()
                    Return True
                End If
                Return False
            End Function

        End Class

    End Class

    Public Class SecurityDialog
        Inherits Form

        Public Sub New()
            Text = "Security Editor"
        End Sub

    End Class

End Namespace

Namespace MicroFour.StrataFrame.Security.BusinessObjects

    ' The security preferences. With no security database here, they are this stand-in's defaults.
    Public NotInheritable Class SFSPreferencesBO

        Public Shared MaximumFailedLoginAttempts As Integer
        Public Shared RetryDelaySeconds As Integer
        Public Shared IdleMinutesBeforeLock As Double

        Public Shared Sub RetrieveSecurityPreferences()
            MaximumFailedLoginAttempts = 3
            RetryDelaySeconds = 5
            IdleMinutesBeforeLock = 10
        End Sub

    End Class

End Namespace
