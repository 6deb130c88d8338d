Imports MicroFour.StrataFrame.Application
Imports MicroFour.StrataFrame.Security
Imports MicroFour.StrataFrame.Security.BusinessObjects
Imports MicroFour.StrataFrame.UI.Windows.Forms

Public Class LoginTests

    <Fact>
    Public Sub StartShowsTheLoginThenTheMaximisedMainWindowUntilItCloses()
        ' The login form comes up first, in the default Office theme. Its domain box is hidden
        ' because AllowWindowsAuth is still False, so ShowLoginAndAuthUser neither shows it nor
        ' fills its names. After the login, the main window must cover the screen's working area,
        ' that is, be maximised.
        Run(OnForm(Of TORLANORLogin)(Sub(f)
                                         Assert.Equal(ChrW(160) & "Login To InterProducts", f.Text)
                                         Assert.Equal(ApplicationThemeName.Office, ApplicationTheme.Theme)
                                         Assert.False(f.cboDomain.Visible)
                                     End Sub),
            LogIn("Administrator", "password"),
            Function() Shown(Of MainFrame)()?.Bounds.Contains(Screen.PrimaryScreen.WorkingArea),
            OnForm(Of MainFrame)(Sub(f) f.Close()))
        ' This holds only if the application's SetDataSources handler registered the item and
        ' called SetConnections, which copies each required entry into DataSources.
        Assert.Equal("ApplicationBase", MicroFour.StrataFrame.Data.ConnectionManager.DataSources(""))
        ' RunApplication raises ShowGateway once each time the main form's message loop returns,
        ' so 1 means the main form ran once. A count of 0 in the tests below means the main form
        ' never ran.
        Assert.Equal(1, GatewayShown)
    End Sub

    <Fact>
    Public Sub EnterLogsInABuiltInAccountAsThatUser()
        ' Authenticate gives IsAdministrator False only for the security maintenance account, and
        ' the checks below expect this name to be that account.
        Run(OnForm(Of TORLANORLogin)(Sub(f)
                                         f.Username = "SecurityUser"
                                         f.Password = "password"
                                         UserInput("key Return")
                                     End Sub),
            OnForm(Of MainFrame)(Sub(f)
                                     Assert.Equal("SecurityUser", SecurityBasics.CurrentUser.UserName)
                                     Assert.False(SecurityBasics.CurrentUser.IsAdministrator)
                                     f.Close()
                                 End Sub))
    End Sub

    <Fact>
    Public Sub FailedLoginShowsTheMessageThenCountsTheRetryDelayDown()
        ' This is set once the login form is up, so OnAttemptLogin reads 2 at the failure below.
        ' The countdown then goes 2 (set at the failure), 1 (first tick, 1000 ms later) and 0
        ' (second tick), and at 0 CountDown stops the timer and re-enables the form. The group
        ' title follows each value and then goes back to Login Details.
        Run(OnForm(Of TORLANORLogin)(Sub(f) SFSPreferencesBO.RetryDelaySeconds = 2),
            LogIn("Administrator", "wrong"),
            CloseMessage("Login Failed"),
            Function() Shown(Of TORLANORLogin)().grpLogin.Title = "Retry Delay: 2 seconds",
            OnForm(Of TORLANORLogin)(Sub(f)
                                         ' During the delay SetFormDisabled leaves only Exit
                                         ' usable, so the user can still leave the program.
                                         Assert.False(f.txtUsername.Enabled OrElse f.txtPassword.Enabled OrElse f.cmdOk.Enabled)
                                         Assert.True(f.cmdExit.Enabled)
                                     End Sub),
            Function() Shown(Of TORLANORLogin)().grpLogin.Title = "Retry Delay: 1 seconds",
            Function() Shown(Of TORLANORLogin)().grpLogin.Title = "Login Details",
            OnForm(Of TORLANORLogin)(Sub(f)
                                         Assert.True(f.txtUsername.Enabled AndAlso f.txtPassword.Enabled AndAlso f.cmdOk.Enabled)
                                         f.cmdExit.PerformClick()
                                     End Sub))
        Assert.Equal(0, GatewayShown)
    End Sub

    <Fact>
    Public Sub TheLastAllowedFailureEndsTheProgram()
        ' A delay of 0 leaves the retry timer off, and CountDown re-enables the form at once, so
        ' the attempts follow one another without waiting. Failures count per form, whatever the
        ' name: a wrong password, an unknown user and another wrong password make 1, 2 and 3. At
        ' 3, the MaximumFailedLoginAttempts set by RetrieveSecurityPreferences, OnAttemptLogin
        ' shows the exceeded message instead of Login Failed and cancels the form.
        Run(OnForm(Of TORLANORLogin)(Sub(f) SFSPreferencesBO.RetryDelaySeconds = 0),
            LogIn("Administrator", "wrong"),
            CloseMessage("Login Failed"),
            LogIn("Nobody", "password"),
            CloseMessage("Login Failed"),
            LogIn("SecurityUser", "wrong"),
            CloseMessage("Login Attempts Exceeded"))
        Assert.Equal(0, GatewayShown)
    End Sub

    <Fact>
    Public Sub ExitAndEscapeEndTheProgramAtLogin()
        Run(OnForm(Of TORLANORLogin)(Sub(f) f.cmdExit.PerformClick()))
        Assert.Equal(0, GatewayShown)
        Run(OnForm(Of TORLANORLogin)(Sub(f) UserInput("key Escape")))
        Assert.Equal(0, GatewayShown)
    End Sub

    <Fact>
    Public Sub TheHeaderShowsHeaderTitleAndHeaderDesc()
        ' HeaderTitle and HeaderDesc are Shared, so values set here would reach every later login
        ' form. The Finally puts back the values the other tests expect.
        TORLANORLogin.HeaderTitle = "Welcome"
        TORLANORLogin.HeaderDesc = "Sign in below."
        Try
            Run(OnForm(Of TORLANORLogin)(Sub(f)
                                             Assert.Equal("Welcome", f.GradientFormHeader1.Title)
                                             Assert.Equal("Sign in below.", f.GradientFormHeader1.DetailText)
                                             f.cmdExit.PerformClick()
                                         End Sub))
        Finally
            TORLANORLogin.HeaderTitle = "User Authentication"
            TORLANORLogin.HeaderDesc = "Please enter user credentials below."
        End Try
    End Sub

    <Fact>
    Public Sub ATypedDomainIsShownAgainInTheNextLoginForm()
        ' A fresh name each run, so a domain kept from an earlier run cannot make the second check
        ' pass.
        Dim domain As String = "DOMAIN" & Guid.NewGuid().ToString("N").Substring(0, 8)
        ' RunApplication raises InitializingApplication before the login loop. Turning
        ' AllowWindowsAuth on there makes ShowLoginAndAuthUser show the domain box and fill it
        ' with Environment.UserDomainName.
        Dim allowWindowsAuth As StrataFrameApplication.InitializingApplicationEventHandler = Sub(e) SecurityBasics.AllowWindowsAuth = True

        AddHandler StrataFrameApplication.InitializingApplication, allowWindowsAuth
        Try
            Run(OnForm(Of TORLANORLogin)(Sub(f)
                                             Assert.True(f.cboDomain.Visible)
                                             f.DomainName = domain
                                         End Sub),
                LogIn("Administrator", "password"),
                OnForm(Of MainFrame)(Sub(f) f.Close()))
            ' ShowLoginAndAuthUser creates a new login form for each login, so the domain seen
            ' here must have been kept between the two runs.
            Run(OnForm(Of TORLANORLogin)(Sub(f)
                                             Assert.Equal(domain, f.DomainName)
                                             f.cmdExit.PerformClick()
                                         End Sub))
        Finally
            ' The event is Shared, so without this the handler would stay attached and set
            ' AllowWindowsAuth in every later run.
            RemoveHandler StrataFrameApplication.InitializingApplication, allowWindowsAuth
        End Try
    End Sub

    <Fact>
    Public Sub AccountMessagesShowTheirKeyedMessages()
        ' The form is constructed but never shown. Each method is called on its own and must open
        ' a modal message with the given title.
        Dim login As ILoginForm = New TORLANORLogin
        Drive(AddressOf login.ShowAccountDeactivated, CloseMessage("Account Deactivated"))
        Drive(AddressOf login.ShowLoginPermissionDenied, CloseMessage("Login Denied"))
    End Sub

    <Fact>
    Public Sub AnExceptionOnTheUIThreadGoesToUnhandledExceptionFoundAndTheProgramGoesOn()
        RunAsAdministrator(OnForm(Of MainFrame)(Sub(f)
                                                    ' A point inside the header, in screen coordinates,
                                                    ' for the simulated click.
                                                    Dim header As Point = f.GradientFormHeader1.PointToScreen(New Point(200, 30))
                                                    ' The exception is thrown on the UI thread during
                                                    ' message dispatch, so it goes to
                                                    ' Application.ThreadException. RunApplication
                                                    ' handles that event by raising
                                                    ' UnhandledExceptionFound, and the main form stays
                                                    ' open for the next step.
                                                    AddHandler f.GradientFormHeader1.MouseDown, Sub() Throw New InvalidOperationException("raised")
                                                    UserInput("mousemove " & header.X & " " & header.Y & " click 1")
                                                End Sub),
                           Function() Unhandled IsNot Nothing,
                           OnForm(Of MainFrame)(Sub(f) Assert.Equal("raised", Unhandled.Message)))
    End Sub

End Class
