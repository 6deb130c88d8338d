Imports MicroFour.StrataFrame.Application
Imports MicroFour.StrataFrame.Messaging

' Starts the program as AppMain.Main does, less its closing End, which would end the test process, and
' drives its forms from a timer, as a user would.
Friend Module Program

    Friend GatewayShown As Integer
    Friend Unhandled As Exception
    Private _Joined As Boolean

    ' Joins AppMain's handlers to the application events, as Main does.
    Private Sub JoinAppMain()
        If _Joined Then Return
        _Joined = True
        For Each pair As String() In {New String() {"ShowGateway", "ShowGateway"}, New String() {"InitializingApplication", "InitApplication"},
                                      New String() {"SetDataSources", "SetDataSources"}, New String() {"UnhandledExceptionFound", "UnhandledExceptionFound"},
                                      New String() {"ShowLoginAndInitializeForm", "ShowLoginAndInitMainForm"}}
            Dim target As EventInfo = GetType(StrataFrameApplication).GetEvent(pair(0))
            Dim handler As MethodInfo = GetType(AppMain).GetMethod(pair(1), BindingFlags.NonPublic Or BindingFlags.Static)
            target.AddEventHandler(Nothing, [Delegate].CreateDelegate(target.EventHandlerType, handler))
        Next
        AddHandler StrataFrameApplication.ShowGateway, Sub(e) GatewayShown += 1
        AddHandler StrataFrameApplication.UnhandledExceptionFound, Sub(e) Unhandled = e.Exception
    End Sub

    ' Runs the program while the steps run in order; it returns when the program's last window closes.
    Friend Sub Run(ByVal ParamArray steps() As Func(Of Boolean))
        JoinAppMain()
        GatewayShown = 0
        Unhandled = Nothing
        Drive(AddressOf StrataFrameApplication.RunApplication, steps)
    End Sub

    ' Runs the action while the steps run in order, and checks that they all ran.
    Friend Sub Drive(ByVal action As Action, ByVal ParamArray steps() As Func(Of Boolean))
        Dim script As New UiScript(steps)
        action()
        Assert.Equal(steps.Length, script.Done)
    End Sub

    ' Runs the program, logged in as the administrator, while the steps run; then closes the main window.
    Friend Sub RunAsAdministrator(ByVal ParamArray steps() As Func(Of Boolean))
        Run({LogIn("Administrator", "password")}.Concat(steps).Concat({OnForm(Of MainFrame)(Sub(f) f.Close())}).ToArray())
    End Sub

    ' The newest visible form of type T, or Nothing.
    Friend Function Shown(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().LastOrDefault(Function(f) f.Visible)
    End Function

    ' A step that waits for a visible form of type T, then acts on it.
    Friend Function OnForm(Of T As Form)(ByVal action As Action(Of T)) As Func(Of Boolean)
        Return Function()
                   Dim form As T = Shown(Of T)()
                   If form Is Nothing Then Return False
                   action(form)
                   Return True
               End Function
    End Function

    ' A step that fills the login form and presses OK.
    Friend Function LogIn(ByVal userName As String, ByVal password As String) As Func(Of Boolean)
        Return OnForm(Of TORLANORLogin)(Sub(f)
                                            f.Username = userName
                                            f.Password = password
                                            f.cmdOk.PerformClick()
                                        End Sub)
    End Function

    ' Sends keys or mouse clicks through the X display, as a user would, such as "key Escape".
    Friend Sub UserInput(ByVal xdotoolCommand As String)
        Process.Start("xdotool", xdotoolCommand).WaitForExit()
    End Sub

    ' A step that checks the title of the message shown, then closes it.
    Friend Function CloseMessage(ByVal title As String) As Func(Of Boolean)
        Return OnForm(Of MessageForm)(Sub(m)
                                          Assert.Equal(title, m.Text)
                                          m.Close()
                                      End Sub)
    End Function

    Private Class UiScript

        Private ReadOnly _Steps() As Func(Of Boolean)
        Private ReadOnly _Deadline As DateTime = DateTime.Now.AddSeconds(30)
        Public Done As Integer

        Public Sub New(ByVal steps() As Func(Of Boolean))
            _Steps = steps
            StartTimer()
        End Sub

        ' Mono fires no timer again while its tick runs, so each tick hands on to a new timer: the next
        ' steps then also run while a step waits in a modal form.
        Private Sub StartTimer()
            Dim timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, AddressOf Tick
            timer.Start()
        End Sub

        Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
            CType(sender, Timer).Dispose()
            If Done >= _Steps.Length Then Return
            If DateTime.Now > _Deadline Then
                ' A step never came true: close every window so that the test ends and fails.
                For Each form As Form In Application.OpenForms.Cast(Of Form)().Reverse().ToList()
                    form.Close()
                Next
                Return
            End If
            StartTimer()
            Dim current As Integer = Done
            Done += 1
            If Not _Steps(current)() Then Done = current
        End Sub

    End Class

End Module
